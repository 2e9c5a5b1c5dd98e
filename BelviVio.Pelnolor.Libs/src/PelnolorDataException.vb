''' <summary>
''' データの内容が不正なために処理を続けられないときにスローされる例外です。
''' </summary>
Public Class PelnolorDataException
    Inherits Exception

    ''' <summary>
    ''' Only a message is kept; no inner exception is passed on.
    ''' </summary>
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
