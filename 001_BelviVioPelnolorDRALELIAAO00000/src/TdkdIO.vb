Imports BelviVio.Pelnolor.Libs

''' <summary>
''' 値の並び (ファイル・クリップボードの各行) をユーザーデータのテーブルに行として追加します。
''' </summary>
Public NotInheritable Class TdkdIO

    ''' <summary>
    ''' The constructor is private, so the class is used only through its Shared functions.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' 届書データ (T_TDKD) に行を追加します。追加できなかった行は errWriter に書き込みます。
    ''' </summary>
    ''' <param name="cols">値を入れる列 (値と同じ並び)</param>
    ''' <param name="lines">各行の値</param>
    ''' <returns>追加した行数</returns>
    ''' <exception cref="MaxTdkdDataException">最大行数を超える場合</exception>
    Public Shared Function InsertTdkdData(cols As IEnumerable(Of DataColumn), lines As IEnumerable(Of IEnumerable(Of String)), errWriter As ErrorLogWriter) As Integer
        Return InsertData(PjData.Usr.T_TDKD, cols, lines, errWriter,
                          PjConsts.MaxTdkdDataCount, Function(n) New MaxTdkdDataException(n))
    End Function

    ''' <summary>
    ''' 加入者異動情報 (T_IDKT) に行を追加します。追加できなかった行は errWriter に書き込みます。
    ''' </summary>
    ''' <exception cref="MaxIdktDataException">最大行数を超える場合</exception>
    Public Shared Function InsertIdktData(cols As IEnumerable(Of DataColumn), lines As IEnumerable(Of IEnumerable(Of String)), errWriter As ErrorLogWriter) As Integer
        Return InsertData(PjData.Usr.T_IDKT, cols, lines, errWriter,
                          PjConsts.MaxIdktDataCount, Function(n) New MaxIdktDataException(n))
    End Function

    Private Shared Function InsertData(tbl As DataTable, cols As IEnumerable(Of DataColumn), lines As IEnumerable(Of IEnumerable(Of String)),
                                       errWriter As ErrorLogWriter, maxCount As Integer, newMaxException As Func(Of Integer, Exception)) As Integer

        ' Only current rows count toward the limit, so deleted rows that are not yet registered
        ' free up room.
        Dim rowCount As Integer = tbl.AsCurrentRows().Count()
        Dim succCount As Integer = 0
        Dim lineNo As Integer = 0
        ' The lambda reads lineNo when it is called, so a message carries the number of the line
        ' being processed, e.g. "3行目: msg [a,b,c]".
        Dim writeError = Sub(values As String(), msg As String) _
            errWriter.WriteError(String.Format("{0}行目: {1} [{2}]", lineNo, msg, If(values Is Nothing, "", String.Join(",", values))))

        Using en = lines.GetEnumerator()
            Do
                ' lineNo goes up before each read, so the first line is 1 and a line that fails to
                ' read still uses up a number.
                lineNo += 1
                Dim values As String() = Nothing
                ' 行の読み取りに失敗した場合も、その行だけを失敗とする
                Try
                    ' If MoveNext throws, the loop moves on and tries MoveNext again. values is
                    ' then Nothing, so the brackets are empty.
                    If Not en.MoveNext() Then Exit Do
                    values = en.Current.ToArray()
                Catch ex As Exception
                    writeError(values, ex.Message)
                    Continue Do
                End Try

                ' The limit is checked only after a line has been read. For example, with a limit
                ' of 500, 499 rows and two lines, the first line is added and the second is logged
                ' and throws. Rows added before the throw stay in the table.
                If rowCount >= maxCount Then
                    Dim maxEx = newMaxException(maxCount)
                    writeError(values, maxEx.Message)
                    Throw maxEx
                End If

                Try
                    ' NewRow raises TableNewRow, so a rowid is used up even when the row later
                    ' fails and is not added.
                    Dim row As DataRow = tbl.NewRow()
                    ' 空の値は、Null を許す列では DBNull とする
                    For Each cv In cols.Zip(values, Function(c, v) Tuple.Create(c, v))
                        ' The string is converted to the column's type on assignment. A value that
                        ' cannot be converted, or an empty value in a column that does not allow
                        ' null, throws and is logged as a failure of that line.
                        row(cv.Item1) = If(cv.Item2 = "" AndAlso cv.Item1.AllowDBNull, DBNull.Value, CObj(cv.Item2))
                    Next
                    tbl.Rows.Add(row)
                    ' Both counters go up only after Rows.Add has succeeded.
                    rowCount += 1
                    succCount += 1
                Catch ex As Exception
                    writeError(values, ex.Message)
                End Try
            Loop
        End Using

        Return succCount

    End Function

End Class
