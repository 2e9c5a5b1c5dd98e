' TableLayoutPanel that fills its client area with a linear gradient before normal painting. The
' gradient's direction and its two colours are properties whose setters repaint the panel only
' when the value actually changes. Double buffering starts off and is exposed in the designer
' through a shadowing property with its own default.
Imports System.ComponentModel

Namespace Controls

    <Description("グラデーション TableLayoutPanel です。")>
    <ToolboxBitmap(GetType(System.Windows.Forms.Panel))>
    <ToolboxItem(True)>
    Public Class GradationTableLayoutPanel
        Inherits System.Windows.Forms.TableLayoutPanel

        Private m_GradientMode As System.Drawing.Drawing2D.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Private m_StartColor As Color = Color.White
        Private m_EndColor As Color = Color.LightSteelBlue

        Public Sub New()
            ' Starting with double buffering off matches the DefaultValue(False) declared on the
            ' shadowing property, so the designer does not serialise it unless changed.
            MyBase.DoubleBuffered = False
        End Sub

        ''' <summary>
        ''' Overloads hides the base property so it can appear in the property grid under Appearance
        ''' with its own default. Assigning the current value does nothing.
        ''' </summary>
        <Browsable(True)>
        <Category("Appearance")>
        <DefaultValue(False)>
        <Description("ダブルバッファリングを行うかを決定します。")>
        Public Overloads Property DoubleBuffered As Boolean
            Get
                Return MyBase.DoubleBuffered
            End Get
            Set
                If value = MyBase.DoubleBuffered Then Return
                MyBase.DoubleBuffered = value
            End Set
        End Property

        <DebuggerStepThrough>
        Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
            ' The whole client rectangle is filled, not only the clip region of e.
            Dim rc As Rectangle = Me.ClientRectangle
            Using brush As Drawing2D.LinearGradientBrush = New Drawing2D.LinearGradientBrush(rc,
                                                                                             m_StartColor, m_EndColor, m_GradientMode)
                e.Graphics.FillRectangle(brush, rc)
            End Using

            ' The gradient is drawn first, so the base painting, which raises the Paint event,
            ' draws on top of it.
            MyBase.OnPaint(e)
        End Sub

        <Browsable(True)>
        <Category("Custom")>
        <DefaultValue(GetType(System.Drawing.Drawing2D.LinearGradientMode), "ForwardDiagonal")>
        <Description("線形グラデーションの方向を示します。")>
        Public Property GradientMode As System.Drawing.Drawing2D.LinearGradientMode
            Get
                Return m_GradientMode
            End Get
            Set
                ' An unchanged value returns early and avoids a needless repaint.
                If value = m_GradientMode Then Return

                m_GradientMode = value
                ' Invalidate schedules a repaint, so OnPaint redraws the panel with the new mode.
                Me.Invalidate()
            End Set
        End Property

        <Browsable(True)>
        <Category("Custom")>
        <DefaultValue(GetType(Color), "White")>
        <Description("線形グラデーションの開始色を示します。")>
        Public Property StartColor As Color
            Get
                Return m_StartColor
            End Get
            Set
                ' An unchanged colour returns early without repainting.
                If value = m_StartColor Then Return

                m_StartColor = value
                Me.Invalidate()
            End Set
        End Property

        <Browsable(True)>
        <Category("Custom")>
        <DefaultValue(GetType(Color), "LightSteelBlue")>
        <Description("線形グラデーションの終了色を示します。")>
        Public Property EndColor As Color
            <DebuggerHidden()>
            Get
                Return m_EndColor
            End Get
            Set
                ' An unchanged colour returns early without repainting.
                If value = m_EndColor Then Return

                m_EndColor = value
                Me.Invalidate()
            End Set
        End Property
    End Class
End Namespace
