''' <summary>
''' Thrown by CsvReader when the input ends inside an unclosed quoted value.
''' </summary>
Public Class CsvReaderException
    Inherits Exception
    Public Sub New(message As String)
        MyBase.New(message)
    End Sub
End Class
