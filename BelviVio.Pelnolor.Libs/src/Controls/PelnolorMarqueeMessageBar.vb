Imports System.ComponentModel

Namespace Controls
    ''' <summary>
    ''' 処理中を示すマーキー（左から右へ流れる帯）を表示できるメッセージ バーです。
    ''' </summary>
    <ToolboxItem(True)>
    <Description("(Pelnolor)マーキー付きメッセージ バー。")>
    Public Class PelnolorMarqueeMessageBar
        Inherits PelnolorMessageBar
        Implements IMarqueeController

        Private WithEvents m_Timer As New Timer() With {.Interval = 30}
        Private m_MarqueeWidth As Integer = 100
        Private m_MarqueeColor As Color = Color.FromArgb(64, Color.Blue)
        Private m_MarqueePos As Integer = 0

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        Public Sub StartMarquee() Implements IMarqueeController.StartMarquee
            m_MarqueePos = -m_MarqueeWidth
            m_Timer.Start()
        End Sub

        Public Sub StopMarquee() Implements IMarqueeController.StopMarquee
            m_Timer.Stop()
            Invalidate()
        End Sub

        <DefaultValue(100)>
        Public Property MarqueeWidth() As Integer Implements IMarqueeController.MarqueeWidth
            Get
                Return m_MarqueeWidth
            End Get
            Set(ByVal value As Integer)
                m_MarqueeWidth = value
            End Set
        End Property

        Public Property MarqueeColor() As Color Implements IMarqueeController.MarqueeColor
            Get
                Return m_MarqueeColor
            End Get
            Set(ByVal value As Color)
                m_MarqueeColor = value
            End Set
        End Property

        <Browsable(False)>
        Public ReadOnly Property MarqueeEnabled() As Boolean Implements IMarqueeController.MarqueeEnabled
            Get
                Return m_Timer.Enabled
            End Get
        End Property

        Private Sub m_Timer_Tick(sender As Object, e As EventArgs) Handles m_Timer.Tick
            m_MarqueePos += 8
            If m_MarqueePos > ClientSize.Width Then m_MarqueePos = -m_MarqueeWidth
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Not m_Timer.Enabled Then Return
            Using br As New SolidBrush(m_MarqueeColor)
                e.Graphics.FillRectangle(br, m_MarqueePos, 0, m_MarqueeWidth, ClientSize.Height)
            End Using
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then m_Timer.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class
End Namespace
