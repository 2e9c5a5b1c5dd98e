''' <summary>Screen lookups shared by the tests that drive the program's forms.</summary>
Friend Module TestUi

    ''' <summary>The named control on the form, waiting (up to 10 seconds) for a screen that is still loading.</summary>
    Friend Function Find(fm As Form, name As String) As Control
        Dim limit = Now.AddSeconds(10)
        Do While fm.Controls.Find(name, True).Length = 0 AndAlso Now < limit
            Application.DoEvents()
        Loop
        Return fm.Controls.Find(name, True).First()
    End Function

    ''' <summary>From now on, each tick of the timer answers the program's open dialogs with OK.</summary>
    Friend Sub AnswerOk(answer As Windows.Forms.Timer)
        AddHandler answer.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList().ForEach(Sub(f) f.DialogResult = DialogResult.OK)
        answer.Start()
    End Sub

    Friend Declare Function XOpenDisplay Lib "libX11.so.6" (name As IntPtr) As IntPtr
    Friend Declare Function XSetInputFocus Lib "libX11.so.6" (display As IntPtr, window As IntPtr, revertTo As Integer, time As IntPtr) As Integer
    Friend Declare Function XCloseDisplay Lib "libX11.so.6" (display As IntPtr) As Integer
    Private Declare Function XFlush Lib "libX11.so.6" (display As IntPtr) As Integer
    Private Declare Function XKeysymToKeycode Lib "libX11.so.6" (display As IntPtr, keysym As IntPtr) As Byte
    Private Declare Function XTestFakeMotionEvent Lib "libXtst.so.6" (display As IntPtr, screen As Integer, x As Integer, y As Integer, delay As IntPtr) As Integer
    Private Declare Function XTestFakeButtonEvent Lib "libXtst.so.6" (display As IntPtr, button As Integer, isPress As Boolean, delay As IntPtr) As Integer
    Private Declare Function XTestFakeKeyEvent Lib "libXtst.so.6" (display As IntPtr, keycode As Integer, isPress As Boolean, delay As IntPtr) As Integer

    ''' <summary>Clicks the screen point with the X server's own input (XTest), as a user does, holding Shift when asked, and lets the program handle it.</summary>
    Friend Sub UserClick(fm As Form, pt As Point, Optional withShift As Boolean = False)
        Dim d = XOpenDisplay(IntPtr.Zero)
        ' ウィンドウマネージャーのない Xvfb では、キーの届く窓を自分で決める
        XSetInputFocus(d, fm.Handle, 2, IntPtr.Zero)
        Dim shift = XKeysymToKeycode(d, New IntPtr(&HFFE1))
        ' Mono は修飾キーの状態を自分が処理したキーから知るため、入力を一つずつ届けて処理させる
        If withShift Then XTestFakeKeyEvent(d, shift, True, IntPtr.Zero) : Pump(d)
        XTestFakeMotionEvent(d, -1, pt.X, pt.Y, IntPtr.Zero) : Pump(d)
        XTestFakeButtonEvent(d, 1, True, IntPtr.Zero) : Pump(d)
        XTestFakeButtonEvent(d, 1, False, IntPtr.Zero) : Pump(d)
        If withShift Then XTestFakeKeyEvent(d, shift, False, IntPtr.Zero) : Pump(d)
        XCloseDisplay(d)
    End Sub

    Private Sub Pump(d As IntPtr)
        XFlush(d)
        Dim limit = Now.AddSeconds(0.2)
        Do While Now < limit
            Application.DoEvents()
        Loop
    End Sub

End Module
