''' <summary>ウィンドウ メッセージに関する関数集</summary>
Public NotInheritable Class WinApiFunc
    Private Sub New()
    End Sub

    Private Const WM_KEYFIRST As Integer = &H100
    Private Const WM_KEYLAST As Integer = &H109
    Private Const WM_MOUSEFIRST As Integer = &H200
    Private Const WM_MOUSELAST As Integer = &H20E

    ''' <summary>
    ''' キュー内に溜まっているキーボード・マウスの入力メッセージを破棄します。
    ''' </summary>
    Public Shared Sub DropUIMessages()
        Dim filter As New DropInputFilter()
        Application.AddMessageFilter(filter)
        Try
            Application.DoEvents()
        Finally
            Application.RemoveMessageFilter(filter)
        End Try
    End Sub

    ''' <summary>While it is installed, every keyboard and mouse message is swallowed.</summary>
    Private Class DropInputFilter
        Implements IMessageFilter

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            Return (m.Msg >= WM_KEYFIRST AndAlso m.Msg <= WM_KEYLAST) OrElse (m.Msg >= WM_MOUSEFIRST AndAlso m.Msg <= WM_MOUSELAST)
        End Function
    End Class
End Class
