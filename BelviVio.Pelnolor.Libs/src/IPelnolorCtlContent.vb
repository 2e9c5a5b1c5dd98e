''' <summary>値をクリアできるコントロールを表します。
''' </summary>
Public Interface IPelnolorCtlContent
    ''' <summary>
    ''' Resets the control's value; each implementer decides what its cleared state is.
    ''' </summary>
    Sub ClearValue()
End Interface
