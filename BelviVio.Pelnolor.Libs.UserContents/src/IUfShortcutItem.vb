' 標準 User Functions でショートカットとして使用する
' アイテムはこのインターフェースを実装します
Public Interface IUfShortcutItem

    Function GetIsHandled() As Boolean

    ReadOnly Property Enabled() As Boolean
    Sub PerformClick()

End Interface
