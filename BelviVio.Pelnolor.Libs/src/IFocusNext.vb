''' <summary>Enter キーで次のコントロールへフォーカスを移すコントロールを表します。
''' </summary>
Public Interface IFocusNext
    Property EnterKeyFocus() As Boolean
End Interface
