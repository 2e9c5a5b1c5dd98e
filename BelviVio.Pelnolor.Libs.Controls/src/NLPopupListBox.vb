Imports System.ComponentModel

''' <summary>
''' 対象コントロールの下に表示するポップアップ リストです。フォーカスを取らず、キーは対象から
''' SendKeyDown/SendKeyUp で受け取ります。表示中は対象のフォームの最前面に置きます。
''' </summary>
<ToolboxItem(False)>
Public Class NLPopupListBox
    Inherits ListBox

    ''' <summary>
    ''' The three left-button messages are caught in WndProc, so a click on the list never reaches
    ''' the default ListBox handling that would take focus from the target.
    ''' </summary>
    Private Const WM_LBUTTONDOWN As Integer = &H201
    Private Const WM_LBUTTONUP As Integer = &H202
    Private Const WM_LBUTTONDBLCLK As Integer = &H203

    ''' <summary>リストが表示される直前に発生します。</summary>
    Public Event Opening As EventHandler

    ''' <summary>リストが閉じたときに発生します。</summary>
    Public Event Closed As EventHandler

    ''' <summary>
    ''' The list starts hidden and outside the tab order. IntegralHeight is off so Height stays as
    ''' set, because PopupWithTarget uses that exact height to decide whether the list fits below
    ''' the target.
    ''' </summary>
    Public Sub New()
        Visible = False
        TabStop = False
        IntegralHeight = False
        ' クリックで対象コントロールからフォーカスを奪わない
        SetStyle(ControlStyles.Selectable, False)
    End Sub

    ''' <summary>リストを表示する基準のコントロール。</summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property TargetViewControl As Control

    ''' <summary>ドロップダウンの幅を取得します。既定は対象コントロールの幅。</summary>
    Protected Overridable Function GetDropDownWidth() As Integer
        ' With no target the current Width is returned, so the width stays as it is.
        Return If(TargetViewControl Is Nothing, Width, TargetViewControl.Width)
    End Function

    ''' <summary>リストの枠線のスタイルを取得します。既定は対象テキストボックスの枠線。</summary>
    Protected Overridable Function GetTargetBorderStyle() As BorderStyle
        ' A target that is not a TextBoxBase gives the list no border.
        Dim tb As TextBoxBase = TryCast(TargetViewControl, TextBoxBase)
        Return If(tb Is Nothing, BorderStyle.None, tb.BorderStyle)
    End Function

    ''' <summary>項目がクリックされたときの処理です。既定ではリストを閉じます。</summary>
    Protected Overridable Sub OnListItemClick(e As EventArgs)
        ' Derived lists can override this to act on SelectedIndex; once the list is hidden, Closed
        ' is raised from HideList.
        HideList()
    End Sub

    ''' <summary>対象コントロールの下 (入らなければ上) にリストを表示します。</summary>
    Public Sub PopupWithTarget()
        ' When there is no target, or the target is not on a form, nothing happens and Opening is
        ' not raised.
        If TargetViewControl Is Nothing Then Return
        Dim frm As Form = TargetViewControl.FindForm()
        If frm Is Nothing Then Return

        RaiseEvent Opening(Me, EventArgs.Empty)

        BorderStyle = GetTargetBorderStyle()
        Width = GetDropDownWidth()
        ' The list is parented to the form, so the target's client area goes to screen and then to
        ' form client coordinates. Example: the target spans y 180 to 200, list height 150, form
        ' client height 300: 200 + 150 > 300 and 180 - 150 = 30 >= 0, so top becomes 30 and the
        ' list opens above. If neither position fits, it stays below and is clipped.
        Dim rc As Rectangle = frm.RectangleToClient(TargetViewControl.RectangleToScreen(TargetViewControl.ClientRectangle))
        Dim top As Integer = rc.Bottom
        If top + Height > frm.ClientSize.Height AndAlso rc.Top - Height >= 0 Then top = rc.Top - Height
        ' The left edge is kept inside the form. Example: form width 400, list width 150, target
        ' left 300 gives Min(300, 250) = 250.
        Dim left As Integer = Math.Max(0, Math.Min(rc.Left, frm.ClientSize.Width - Width))

        ' Parent is set only when it differs. BringToFront then raises the list above the form's
        ' other children.
        If Parent IsNot frm Then Parent = frm
        Location = New Point(left, top)
        BringToFront()
        Visible = True
    End Sub

    ''' <summary>リストを閉じます。</summary>
    Public Sub HideList()
        ' A hidden list returns at once, so Closed is raised only once after each time it is
        ' shown.
        If Not Visible Then Return
        Visible = False
        ' 共有リストがフォームと一緒に破棄されないよう切り離す
        Parent = Nothing
        ' Closed is raised after the list has been hidden and detached.
        RaiseEvent Closed(Me, EventArgs.Empty)
    End Sub

    ''' <summary>表示中ならリストの幅を取得し直します。</summary>
    Public Sub RefsizehDropDownWidth()
        ' A hidden list is left alone, because PopupWithTarget fetches the width again on the next
        ' show.
        If Visible Then Width = GetDropDownWidth()
    End Sub

    ''' <summary>対象コントロールで押されたキーで選択を移動します。</summary>
    Public Sub SendKeyDown(keyCode As Keys)
        ' OnKeyDown runs first, so a KeyDown handler can set Handled and stop the default
        ' selection move.
        Dim e As New KeyEventArgs(keyCode)
        OnKeyDown(e)
        If e.Handled OrElse Items.Count = 0 Then Return

        ' page is the number of whole rows visible, at least 1, and Max(ItemHeight, 1) avoids
        ' dividing by zero. Example: client height 100 and ItemHeight 16 give 6.
        Dim page As Integer = Math.Max(ClientSize.Height \ Math.Max(ItemHeight, 1), 1)
        ' With nothing selected the index is -1: Down gives 0, and Up gives -2, which the clamp
        ' turns into 0.
        Dim index As Integer = SelectedIndex
        Select Case keyCode
            Case Keys.Up : index -= 1
            Case Keys.Down : index += 1
            Case Keys.Prior : index -= page
            Case Keys.Next : index += page
            Case Else : Return
        End Select
        ' The clamp keeps the selection on the list. Example: 10 items, index 8, PageDown with
        ' page 6 gives 14, then 9.
        SelectedIndex = Math.Max(0, Math.Min(Items.Count - 1, index))
    End Sub

    ''' <summary>対象コントロールで離されたキーを受け取ります。</summary>
    Public Sub SendKeyUp(keyCode As Keys)
        ' Only KeyUp handlers see the key; the selection does not move.
        OnKeyUp(New KeyEventArgs(keyCode))
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' 左ボタンは既定の処理 (フォーカス取得) に渡さず、ここで選択とクリックを扱う
        Select Case m.Msg
            Case WM_LBUTTONDOWN, WM_LBUTTONDBLCLK
                ' MousePosition is in screen coordinates. IndexFromPoint returns a negative value
                ' off the items, and then the selection is kept. A double-click is treated like
                ' another press.
                Dim index As Integer = IndexFromPoint(PointToClient(MousePosition))
                If index >= 0 Then SelectedIndex = index
                Return
            Case WM_LBUTTONUP
                ' The item action runs only when the button is released over an item. Returning
                ' here keeps every left-button message away from the base handler.
                If IndexFromPoint(PointToClient(MousePosition)) >= 0 Then OnListItemClick(EventArgs.Empty)
                Return
        End Select
        MyBase.WndProc(m)
    End Sub

End Class
