' TEMPORARY SCAFFOLD: replaced by the real individual input screen.
' Contract with the list screen: Argument in = rowid (Long) of the T_TDKD row to edit, or Nothing for a new record;
' back to the list screen with Argument = New ResultArgument(rowid of the record shown last, or Nothing).
Public Class IndividualInputForm
    Inherits Controls.UserForm
    Public Class ResultArgument
        Public Sub New(rowID As Long?)
            Me.RowID = rowID
        End Sub
        Public ReadOnly Property RowID As Long?
    End Class
End Class
