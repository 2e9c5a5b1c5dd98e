''' <summary>
''' Contract for a child page: validate input with a message, confirm or cancel, and report two
''' string values.
''' </summary>
Public Interface IChildPage

    Function InputCheck() As Boolean
    ReadOnly Property ErrorMessage As String
    Sub ProcessOK()
    Sub ProcessCancel()
    Function GetJgyoNo() As String
    Function GetHoujinNo() As String

End Interface
