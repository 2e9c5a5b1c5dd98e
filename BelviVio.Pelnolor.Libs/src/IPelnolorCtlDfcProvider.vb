''' <summary>状態コントローラを持つコントロールを表します。
''' </summary>
Public Interface IPelnolorCtlDfcProvider
    ''' <summary>
    ''' Gives callers the controller for this control's hold, error and highlight states.
    ''' </summary>
    ReadOnly Property DfcController() As IPelnolorCtlDfcController
End Interface
