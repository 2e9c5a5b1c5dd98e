''' <summary>日付に関する関数集</summary>
Public NotInheritable Class DateFunc
    Private Sub New()
    End Sub

    ''' <summary>yyyyMMdd 形式の整数が実在する日付かどうかを返します。</summary>
    ''' <param name="ymd">yyyyMMdd 形式の整数（例: 20240229）</param>
    Public Shared Function YmdExists(ByVal ymd As Integer) As Boolean
        Dim y As Integer = ymd \ 10000
        Dim m As Integer = (ymd \ 100) Mod 100
        Dim d As Integer = ymd Mod 100
        If y < 1 OrElse y > 9999 OrElse m < 1 OrElse m > 12 OrElse d < 1 Then Return False
        Return d <= DateTime.DaysInMonth(y, m)
    End Function
End Class
