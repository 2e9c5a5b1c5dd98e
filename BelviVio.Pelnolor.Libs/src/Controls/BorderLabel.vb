Imports System.ComponentModel

Namespace Controls
    ''' <summary>
    ''' 指定した辺に枠線を描画するラベルです。
    ''' </summary>
    <ToolboxItem(True)>
    <Description("(Pelnolor)枠線付きラベル。")>
    Public Class BorderLabel
        Inherits Label

        ''' <summary>
        ''' The initial values match the DefaultValue attributes, so the designer does not serialize
        ''' unchanged values.
        ''' </summary>
        Private m_BorderColor As Color = Color.DarkGray
        Private m_BorderEdge As BorderEdges = BorderEdges.None

        <Category("Appearance")>
        <Description("枠線の色です。")>
        <DefaultValue(GetType(Color), "DarkGray")>
        Public Property BorderColor() As Color
            Get
                Return m_BorderColor
            End Get
            Set(ByVal value As Color)
                m_BorderColor = value
                ' Invalidate repaints the label with the new value; BorderEdge does the same.
                Invalidate()
            End Set
        End Property

        <Category("Appearance")>
        <Description("枠線を描画する箇所です。")>
        <DefaultValue(GetType(BorderEdges), "None")>
        Public Property BorderEdge() As BorderEdges
            Get
                Return m_BorderEdge
            End Get
            Set(ByVal value As BorderEdges)
                m_BorderEdge = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The base paints the background and text first, so the lines are drawn on top.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' Right and Bottom of ClientRectangle lie one pixel outside the client area, so the
            ' lines use Right - 1 and Bottom - 1. Example: width 100 puts the right line at x =
            ' 99.
            Dim rc As Rectangle = ClientRectangle
            Using pn As New Pen(m_BorderColor)
                ' BorderEdges values are tested as flags, so several edges can be combined; None
                ' draws nothing. The pen is one pixel wide.
                If (m_BorderEdge And BorderEdges.Left) <> 0 Then e.Graphics.DrawLine(pn, rc.Left, rc.Top, rc.Left, rc.Bottom - 1)
                If (m_BorderEdge And BorderEdges.Top) <> 0 Then e.Graphics.DrawLine(pn, rc.Left, rc.Top, rc.Right - 1, rc.Top)
                If (m_BorderEdge And BorderEdges.Right) <> 0 Then e.Graphics.DrawLine(pn, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
                If (m_BorderEdge And BorderEdges.Bottom) <> 0 Then e.Graphics.DrawLine(pn, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
            End Using
        End Sub

    End Class
End Namespace
