''' <summary>
''' マウスホイールのメッセージを、フォーカスのあるコントロールではなくマウスポインタの下のコントロールに送ります。
''' </summary>
Public Class MouseWheelFilter
    Implements IMessageFilter

    Private Const WM_MOUSEWHEEL As Integer = &H20A

    Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        If m.Msg <> WM_MOUSEWHEEL Then Return False

        Dim frm As Form = Form.ActiveForm
        If frm Is Nothing Then Return False
        Dim pt As Point = Cursor.Position
        If Not frm.Bounds.Contains(pt) Then Return False

        ' Walks down through containers to the visible, enabled control under the pointer. A
        ' grid or list is not entered, so its own scroll bars never become the target.
        Dim ctl As Control = frm
        Do While TypeOf ctl Is ScrollableControl OrElse TypeOf ctl Is TabControl
            Dim child As Control = ctl.GetChildAtPoint(ctl.PointToClient(pt), GetChildAtPointSkip.Invisible Or GetChildAtPointSkip.Disabled)
            If child Is Nothing Then Exit Do
            ctl = child
        Loop

        ' Retargeting the message lets the loop deliver it to the control under the pointer.
        If ctl.IsHandleCreated AndAlso ctl.Handle <> m.HWnd Then m.HWnd = ctl.Handle
        Return False
    End Function
End Class
