' TEMPORARY SCAFFOLD: replaced by the real record correction screen.
Public Class RecordCorrectionForm
    Inherits Controls.UserForm
End Class
