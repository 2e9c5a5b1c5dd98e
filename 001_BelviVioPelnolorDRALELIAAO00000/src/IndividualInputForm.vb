' TEMPORARY SCAFFOLD: replaced by the real individual input screen.
Public Class IndividualInputForm
    Inherits Controls.UserForm
    Public Class ResultArgument
    End Class
End Class
