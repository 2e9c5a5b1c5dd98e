''' <summary>データベース値に関する関数集</summary>
Public NotInheritable Class DbFunc
    Private Sub New()
    End Sub

    ''' <summary>値を文字列で返します。Nothing と DBNull は空文字になります。</summary>
    Public Shared Function Nvl(ByVal value As Object) As String
        If value Is Nothing OrElse Convert.IsDBNull(value) Then Return ""
        Return value.ToString()
    End Function

    ''' <summary>値が Nothing・DBNull・空文字・空白のみのいずれかであるかを返します。</summary>
    Public Shared Function IsEmptyOrSpaceValue(ByVal value As Object) As Boolean
        Return String.IsNullOrWhiteSpace(Nvl(value))
    End Function
End Class
