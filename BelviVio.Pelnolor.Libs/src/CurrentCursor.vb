''' <summary>
''' 生成時にカーソルを待機カーソルに変更し、破棄時に元のカーソルに戻します。
''' </summary>
Public NotInheritable Class CurrentCursor
    Implements IDisposable

    Private m_PrevCursor As Cursor
    Private m_IsDisposed As Boolean = False

    Public Sub New()
        m_PrevCursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If m_IsDisposed Then Return
        Cursor.Current = m_PrevCursor
        m_IsDisposed = True
    End Sub
End Class
