''' <summary>
''' 処理結果とメッセージを通知します。
''' </summary>
''' <param name="result">処理結果</param>
''' <param name="message">メッセージ</param>
Public Delegate Sub ResultMessageNotifier(Of T1, T2)(ByVal result As T1, ByVal message As T2)
