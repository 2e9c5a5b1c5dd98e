Imports System.ComponentModel

Namespace Controls
    ''' <summary>
    ''' 子コントロールがアクティブになったときに自動スクロールするかどうかを指定できるパネルです。
    ''' </summary>
    <ToolboxItem(True)>
    <Description("(Pelnolor)スクロール制御付きパネル。")>
    Public Class ManualScrollPanel
        Inherits Panel

        ''' <summary>
        ''' By default focus changes between children keep the current scroll position.
        ''' </summary>
        Private m_AutoScrollControlIntoView As Boolean = False

        Public Sub New()
            ' 内容がはみ出す場合はスクロールします（AutoScrollControlIntoView はスクロール時の動作を決めます）。
            Me.AutoScroll = True
        End Sub

        ''' <summary>アクティブになった子コントロールが表示されるよう自動スクロールするかどうか。</summary>
        <Category("Behavior")>
        <DefaultValue(False)>
        Public Property AutoScrollControlIntoView() As Boolean
            Get
                Return m_AutoScrollControlIntoView
            End Get
            Set(ByVal value As Boolean)
                m_AutoScrollControlIntoView = value
            End Set
        End Property

        ''' <summary>
        ''' Scrolling code calls ScrollToControl when a child becomes active. Returning
        ''' DisplayRectangle.Location, the current scroll offset, leaves the view where it is; when
        ''' the property is True the base scrolls the child into view.
        ''' </summary>
        Protected Overrides Function ScrollToControl(ByVal activeControl As Control) As Point
            If m_AutoScrollControlIntoView Then Return MyBase.ScrollToControl(activeControl)
            ' 現在のスクロール位置を維持します。
            Return DisplayRectangle.Location
        End Function

    End Class
End Namespace
