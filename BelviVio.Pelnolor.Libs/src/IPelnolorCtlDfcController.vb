''' <summary>コントロールの状態（保留・エラー・ハイライト）を制御します。
''' </summary>
Public Interface IPelnolorCtlDfcController
    ''' <summary>保留（入力不可）状態かどうか。</summary>
    Property IsDfcHold() As Boolean
    ''' <summary>エラー状態かどうか。</summary>
    Property IsDfcError() As Boolean
    ''' <summary>フォーカス時にハイライト表示するかどうか。</summary>
    Property ShowHilight() As Boolean
End Interface
