''' <summary>ウィンドウ メッセージに関する関数集</summary>
Public NotInheritable Class WinApiFunc
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Inclusive bounds of the keyboard and mouse message ranges that DropInputFilter swallows.
    ''' </summary>
    Private Const WM_KEYFIRST As Integer = &H100
    Private Const WM_KEYLAST As Integer = &H109
    Private Const WM_MOUSEFIRST As Integer = &H200
    Private Const WM_MOUSELAST As Integer = &H20E

    ''' <summary>
    ''' キュー内に溜まっているキーボード・マウスの入力メッセージを破棄します。
    ''' </summary>
    Public Shared Sub DropUIMessages()
        Dim filter As New DropInputFilter()
        ' Installed before DoEvents so that the queued input it processes is filtered, while other
        ' messages such as painting still run.
        Application.AddMessageFilter(filter)
        Try
            Application.DoEvents()
        Finally
            ' Removed in Finally, so input after this call is delivered even if a handler run by
            ' DoEvents throws.
            Application.RemoveMessageFilter(filter)
        End Try
    End Sub

    ''' <summary>
    ''' 押されている修飾キー (Shift, Control, Alt) を返します。
    ''' Mono (X11) はウィンドウが受け取ったキー入力からしか知らないため、起動時から押されていたキーは X サーバーに問い合わせます。
    ''' </summary>
    Public Shared Function GetModifierKeys() As Keys
        Dim result As Keys = Control.ModifierKeys
        ' Other platforms keep the WinForms value as it is; only Unix also asks the X server.
        If Environment.OSVersion.Platform <> PlatformID.Unix Then Return result
        ' If libX11 cannot be loaded, DllNotFoundException is caught and the WinForms value is
        ' returned.
        Try
            Dim display As IntPtr = XOpenDisplay(IntPtr.Zero)
            ' A null name opens the default display, and zero means the open failed.
            If display = IntPtr.Zero Then Return result
            Try
                ' 32 bytes give one bit for each keycode, 256 in all.
                Dim map(31) As Byte
                XQueryKeymap(display, map)
                Dim isDown = Function(keysym As Integer) As Boolean
                                 Dim code As Integer = XKeysymToKeycode(display, New IntPtr(keysym))
                                 ' Keycode 0 means the keysym has no key; otherwise keycode 50,
                                 ' for example, is bit 2 of byte 6.
                                 Return code <> 0 AndAlso (map(code \ 8) And (1 << (code Mod 8))) <> 0
                             End Function
                ' Either keysym of a pair being down adds the modifier, and bits are only ever
                ' added to the WinForms value.
                If isDown(&HFFE1) OrElse isDown(&HFFE2) Then result = result Or Keys.Shift
                If isDown(&HFFE3) OrElse isDown(&HFFE4) Then result = result Or Keys.Control
                If isDown(&HFFE9) OrElse isDown(&HFFEA) Then result = result Or Keys.Alt
            Finally
                XCloseDisplay(display)
            End Try
        Catch ex As DllNotFoundException
        End Try
        Return result
    End Function

    <Runtime.InteropServices.DllImport("libX11")>
    Private Shared Function XOpenDisplay(name As IntPtr) As IntPtr
    End Function
    <Runtime.InteropServices.DllImport("libX11")>
    Private Shared Function XQueryKeymap(display As IntPtr, keys As Byte()) As Integer
    End Function
    <Runtime.InteropServices.DllImport("libX11")>
    Private Shared Function XKeysymToKeycode(display As IntPtr, keysym As IntPtr) As Byte
    End Function
    <Runtime.InteropServices.DllImport("libX11")>
    Private Shared Function XCloseDisplay(display As IntPtr) As Integer
    End Function

    ''' <summary>While it is installed, every keyboard and mouse message is swallowed.</summary>
    Private Class DropInputFilter
        Implements IMessageFilter

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            Return (m.Msg >= WM_KEYFIRST AndAlso m.Msg <= WM_KEYLAST) OrElse (m.Msg >= WM_MOUSEFIRST AndAlso m.Msg <= WM_MOUSELAST)
        End Function
    End Class
End Class
