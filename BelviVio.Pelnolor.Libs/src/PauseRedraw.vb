Imports System.Diagnostics.CodeAnalysis
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

''' <summary>
''' コントロールに対する再描画処理を一時的に停止するためのクラスを表します。
''' </summary>
Public Class PauseRedraw
    Implements IDisposable

    ''' <summary>
    ''' Win32 メッセージ「WM_SETREDRAW」を表します。
    ''' </summary>
    Const WM_SETREDRAW As Int32 = &HB

    ''' <summary>
    ''' 指定されたウィンドウに、指定されたメッセージを送ります。
    ''' </summary>
    ''' <param name="hwnd">メッセージを送るウィンドウ</param>
    ''' <param name="msg">送るメッセージ</param>
    ''' <param name="wParam">追加のメッセージ固有情報</param>
    ''' <param name="lParam">追加のメッセージ固有情報</param>
    <DllImport("user32.dll", EntryPoint:="SendMessageW", ExactSpelling:=True, CharSet:=CharSet.Unicode)> _
    Private Shared Function SendMessage(ByVal hwnd As IntPtr, ByVal msg As Int32, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' 再描画処理対象のコントロールを表します。
    ''' </summary>
    Dim m_Control As Control

    ''' <summary>
    ''' 再描画処理が再開されるときに強制的に再描画を行うかどうかを表す
    ''' </summary>
    Dim m_ForceRefresh As Boolean

    ''' <summary>
    ''' 再描画処理が再開されるときに再描画を要求するだけにするかどうかを表す
    ''' </summary>
    Dim m_JustInvalidate As Boolean

    ''' <summary>
    ''' 既にリソースは解放されているかどうかを表す値です。
    ''' </summary>
    Dim m_IsDisposed As Boolean = False

    ''' <summary>
    ''' 指定されたコントロールに対する再描画処理を一時的に停止します。
    ''' </summary>
    ''' <param name="ctl">再描画処理を一時停止するコントロール。</param>
    Public Sub New(ByVal ctl As Control, Optional ByVal forceRefresh As Boolean = False, Optional ByVal justInvalidate As Boolean = False)
        If ctl Is Nothing Then
            Throw New ArgumentNullException("ctl")
        End If

        Me.m_Control = ctl
        Me.m_ForceRefresh = forceRefresh
        Me.m_JustInvalidate = justInvalidate

        ' Reading Handle creates the window handle if it does not exist yet. WM_SETREDRAW does not
        ' nest: if two instances pause the same control, the first one disposed turns drawing back
        ' on.
        PauseRedraw.SetRedraw(Me.m_Control, False)
    End Sub

    ''' <summary>
    ''' 再描画処理対象とコントロールに対する再描画処理を終了します。
    ''' </summary>
    ''' <param name="disposing">マネージーリソースも解放されることを示す値。</param>
    <SuppressMessage("Microsoft.Design", "CA1063:ImplementIDisposableCorrectly")> _
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The flag keeps a second Dispose from re-enabling drawing and repainting again.
        If Not Me.m_IsDisposed Then

            If disposing Then
                PauseRedraw.SetRedraw(Me.m_Control, True)
                ' Turning redraw back on does not repaint by itself. Refresh paints the control
                ' now, while Invalidate lets it paint on the next WM_PAINT.
                If m_ForceRefresh AndAlso Not m_JustInvalidate Then
                    Me.m_Control.Refresh()
                Else
                    Me.m_Control.Invalidate()
                End If
                Me.m_Control = Nothing
            End If

            Me.m_IsDisposed = True
        End If
    End Sub

    ''' <summary>
    ''' 再描画処理対象とコントロールに対する再描画処理を終了します。
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
    End Sub

    ''' <summary>
    ''' コントロールに対する再描画処理の有効/無効を設定します。
    ''' </summary>
    ''' <param name="ctl">再描画処理の有効/無効を設定するコントロール。</param>
    ''' <param name="redeaw">有効にする場合にのみ <c>true</c>。</param>
    Public Shared Sub SetRedraw(ByVal ctl As Control, ByVal redeaw As Boolean)
        ' Mono has no user32 WM_SETREDRAW: drawing is not suspended there, and only the handle is made.
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Dim hwnd As IntPtr = ctl.Handle
            Return
        End If
        If redeaw Then
            ' wParam 1 enables drawing and 0 disables it; lParam is unused by this message.
            PauseRedraw.SendMessage(ctl.Handle, PauseRedraw.WM_SETREDRAW, New IntPtr(1), IntPtr.Zero)
        Else
            PauseRedraw.SendMessage(ctl.Handle, PauseRedraw.WM_SETREDRAW, IntPtr.Zero, IntPtr.Zero)
        End If
    End Sub
End Class
