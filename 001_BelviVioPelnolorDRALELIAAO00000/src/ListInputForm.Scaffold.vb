' TEMPORARY SCAFFOLD: declarations only so that the program compiles while the list screen is written.
' The list-screen work replaces every member here with the real one and deletes this file.
Partial Public Class ListInputForm
    Public Sub SelectNextTab() Implements ITabSelector.SelectNextTab
    End Sub
    Public Sub SelectPrevTab() Implements ITabSelector.SelectPrevTab
    End Sub
    Private Enum CheckResult
        Success
        Warning
        [Error]
    End Enum
    Private Function ValidateData() As Boolean
        Return True
    End Function
    Private ReadOnly Property IsFiltered As Boolean
        Get
            Return False
        End Get
    End Property
    Private Sub CleanupException(ex As Exception, name As String)
        Throw ex
    End Sub
    Private Function DoCheck() As CheckResult
        Return CheckResult.Success
    End Function
    Private Sub MoveCellByCheckResult(result As CheckResult)
    End Sub
    Private Sub EditDataContent(index As Integer)
    End Sub
    Private Sub MoveFirst(b As Boolean)
    End Sub
    Private Sub MoveLast(b As Boolean)
    End Sub
    Private Sub CopyRows(item As ToolStripItem)
    End Sub
    Private Sub AutoResizeColumns(b As Boolean)
    End Sub
    Private Sub SetSelectFromUf100(arg As IndividualInputForm.ResultArgument)
    End Sub
End Class
