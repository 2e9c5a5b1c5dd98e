' TEMPORARY SCAFFOLD: declarations only; the import/export/paste work replaces these with the real members and deletes this file.
Partial Public Class ListInputForm
    Private Function CanPaste(ByRef unacceptable As String) As Boolean
        Return False
    End Function
    Private Function DoPaste(ew As ErrorLogWriter) As Integer
        Return 0
    End Function
    Private Function CreatePasteErrTitle() As String
        Return ""
    End Function
    Private Function CreateImportErrTitle() As String
        Return ""
    End Function
    Private Sub DeleteAllRows()
    End Sub
End Class
