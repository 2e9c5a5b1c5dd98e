' Reads CSV text and returns it as a sequence of records, each record a sequence of field strings.
' Input comes from a file path or an open StreamReader: EnumerateCsvLines joins physical lines
' into one logical record while the count of quote characters is odd, and ParseCsvLine splits each
' record with the shared regex. Every stage is a lazy iterator, so nothing is read or parsed until
' the caller enumerates. When a path is given, the file stays open only while the outer sequence
' is being enumerated. Because each record is handed out as a finished string, its fields can
' still be enumerated after the file is closed.
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Text.RegularExpressions

Public Class CsvReader
#Region "Private member"
    ''' <summary>
    ''' CSVにマッチする正規表現
    ''' </summary>
    Private Shared s_reCsv As New Regex(
        "\s*(?:(?<QUOTED>""(?<DEQUOTE>(?:[^""]|(?<ESCAPED>""""))*)"")|(?<NORMAL>[^,]*))\s*,"
        )
#End Region

#Region "Constructor"
    ''' <summary>
    ''' The private constructor keeps the class from being instantiated, since every member is
    ''' Shared.
    ''' </summary>
    Private Sub New()
    End Sub

#End Region

#Region "Public Methods"
    ''' <summary>
    ''' CSVファイルを１行ずつ列挙して返します。各行の値を更に列挙するのは別メソッドで行われます
    '''   １列目を取得するには下記のようにします
    ''' for each a in Enumerate( "C:\test\test.csv" )
    '''     Dim hogeField As String = a.First()
    '''     For each cell in a
    '''         Console.WriteLine( cell )
    '''     Next
    ''' Next
    ''' </summary>
    ''' <param name="filePath">CSVファイルパス</param>
    ''' <returns>列挙を返します。</returns>
    Public Shared Function Enumerate(filePath As String) As IEnumerable(Of IEnumerable(Of String))
        ' Decodes with Encoding.Default. The file is not opened here but on the first MoveNext of
        ' the returned sequence, so a bad path fails during enumeration rather than at this call.
        Return EnumerateCsv(filePath, Encoding.Default)
    End Function

    ''' <summary>
    ''' CSVファイルを１行ずつ列挙して返します。各行の値を更に列挙するのは別メソッドで行われます
    '''   １列目を取得するには下記のようにします
    ''' for each a in Enumerate( "C:\test\test.csv" )
    '''     Dim hogeField As String = a.First()
    '''     For each cell in a
    '''         Console.WriteLine( cell )
    '''     Next
    ''' Next
    ''' </summary>
    ''' <param name="filePath">CSVファイルパス</param>
    ''' <param name="enc">CSVファイルのエンコード</param>
    ''' <returns>列挙を返します。</returns>
    Public Shared Function Enumerate(filePath As String, enc As Encoding) As IEnumerable(Of IEnumerable(Of String))
        Return EnumerateCsv(filePath, enc)
    End Function

    ''' <summary>
    ''' 指定された文字が文字列中に含まれるかを確認します。
    ''' </summary>
    ''' <param name="str">対象文字列</param>
    ''' <param name="ch">確認文字</param>
    ''' <returns>文字列内の指定文字数</returns>
    Private Shared Function StrCount(str As String, ch As Char) As Integer
        ' Returns how many times ch occurs, not just whether it occurs. EnumerateCsvLines uses the
        ' parity of this count to tell whether a quoted value is still open.
        Return str.Count(Function(x) x = ch)
    End Function

    ''' <summary>
    ''' (デバッグ用)リーダーをリワインドします。
    ''' </summary>
    ''' <param name="reader">リワインドするリーダー</param>
    <Conditional("CSVREADER_USE_REWIND")>
    Private Shared Sub Rewind(reader As StreamReader)
        ' The Conditional attribute makes the compiler drop every call to this method unless
        ' CSVREADER_USE_REWIND is defined. Buffered characters are discarded first, because
        ' otherwise the reader would keep returning text it had already decoded from the old
        ' position.
        With reader
            .DiscardBufferedData()
            .BaseStream.Position = 0
            Dim buf As Byte() = .CurrentEncoding.GetPreamble()
            If buf.Length > 0 Then
                ' After seeking to byte 0, the reader checks for the encoding's preamble so a BOM
                ' is skipped rather than read as text. If the bytes differ, or fewer could be
                ' read, it seeks back to 0 so no content byte is lost.
                Dim read_buf As Byte() = New Byte(buf.Length - 1) {}, read_len As Integer = .BaseStream.Read(read_buf, 0, buf.Length)
                If read_len <> buf.Length OrElse Not buf.SequenceEqual(read_buf) Then
                    .DiscardBufferedData()
                    .BaseStream.Position = 0
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' CSVの１行分をパースして返します
    ''' </summary>
    ''' <param name="csvLine">CSVファイルの１行</param>
    ''' <returns>パース結果</returns>
    Public Shared Function CsvLine2Values(csvLine As String) As IEnumerable(Of String)
        ' A null, empty or whitespace-only line gives an empty sequence. Calling ParseCsvLine
        ' directly on "" would instead yield one empty field, because "," matches a single empty
        ' NORMAL field.
        csvLine = csvLine?.Trim()
        If String.IsNullOrEmpty(csvLine) Then
            Return Enumerable.Empty(Of String)()
        End If
        Return ParseCsvLine(csvLine)
    End Function

    Public Shared Iterator Function Enumerate(reader As StreamReader) As IEnumerable(Of IEnumerable(Of String))
        ' The reader is neither disposed nor rewound here, so the caller keeps ownership and
        ' enumeration starts at the reader's current position.
        For Each elem In EnumerateCsvLines(reader)
            Yield ParseCsvLine(elem)
        Next
    End Function
#End Region

#Region "Private methods"
    ''' <summary>
    ''' ファイルを開いてCSVを１行ずつ列挙します
    ''' </summary>
    ''' <param name="filePath">CSVファイルパス</param>
    ''' <param name="enc">CSVファイルのエンコード</param>
    ''' <returns>列挙結果</returns>
    Private Shared Iterator Function EnumerateCsv(filePath As String, enc As Encoding) As IEnumerable(Of IEnumerable(Of String))
        ' FileShare.Read lets other processes read the file while it is open. Both Using blocks
        ' close it when the loop finishes or when the enumerator is disposed, for example by
        ' leaving a For Each early.
        Using br As New FileStream(filePath, FileMode.Open, System.IO.FileAccess.Read, FileShare.Read)
            Using reader As New StreamReader(br, enc)
                For Each elem In EnumerateCsvLines(reader)
                    Yield ParseCsvLine(elem)
                Next
            End Using
        End Using
    End Function

    ''' <summary>
    ''' CSVファイルを１行ずつ列挙して返します
    ''' </summary>
    ''' <param name="reader">CSVファイル</param>
    ''' <returns>列挙結果</returns>
    Private Shared Iterator Function EnumerateCsvLines(reader As StreamReader) As IEnumerable(Of String)
        Dim lineBuf As String = reader.ReadLine()
        Do While lineBuf IsNot Nothing
            ' Empty physical lines are skipped and never become records, but only between records,
            ' because lines inside an open quote are taken by the inner loop.
            If lineBuf <> "" Then
                ' クオートが閉じていない間は次の行を連結する
                Do While StrCount(lineBuf, """"c) Mod 2 = 1
                    ' 次の行を取り込む
                    Dim nextLine As String = reader.ReadLine()
                    ' If the input ends while a quote is still open, the record cannot be
                    ' completed, so the error is raised mid-enumeration after the earlier records
                    ' were yielded.
                    If nextLine Is Nothing Then
                        Throw New CsvReaderException("不正な改行コードが含まれています")
                    End If
                    ' Continuation lines are always joined with CR LF, whatever line break the
                    ' file used. For example, a,"x and y",b become a,"x CR LF y",b, whose two
                    ' quotes make the count even, so that record is complete.
                    lineBuf = lineBuf & vbCrLf & nextLine
                Loop

                Yield lineBuf
            End If
            lineBuf = reader.ReadLine()
        Loop
    End Function

    ''' <summary>
    ''' CSVの複数行をパースした結果を列挙して返します
    ''' </summary>
    ''' <param name="csvLines">CSVの行の列挙</param>
    ''' <returns>パース結果の列挙</returns>
    Private Shared Iterator Function ParseCsvLines(csvLines As IEnumerable(Of String)) As IEnumerable(Of IEnumerable(Of String))
        ' Does the same per-record parsing as the loops in the Enumerate overloads, but over a
        ' sequence of lines that is already built.
        For Each elem In csvLines
            Yield ParseCsvLine(elem)
        Next
    End Function

    ''' <summary>
    ''' CSVの１行分をパースした結果を列挙して返します
    ''' </summary>
    ''' <param name="csvLine">CSVの列</param>
    ''' <returns>パース結果の列挙</returns>
    Private Shared Iterator Function ParseCsvLine(csvLine As String) As IEnumerable(Of String)
        ' The comma is appended because the regex needs a comma to end every field, including the
        ' last one. Tracing a, "b""c" gives the two fields a and b"c.
        csvLine = If(csvLine, String.Empty) & ","
        ' Each match is optional whitespace, then either a quoted run in which doubled quotes are
        ' allowed or any text without a comma, then optional whitespace and a comma. Matches are
        ' taken left to right without overlap, one per field.
        For Each m As Match In s_reCsv.Matches(csvLine)
            ' クオートされた文字
            If m.Groups("QUOTED").Length > 0 Then
                Dim group = m.Groups("DEQUOTE").Value
                ' エスケープされたクオートを元に戻す
                If m.Groups("ESCAPED").Length > 0 Then
                    ' Inside the quotes, commas, line breaks and edge spaces are kept as they are,
                    ' and only each doubled quote becomes a single quote.
                    group = group.Replace("""""", """")
                End If
                Yield group
            Else
                ' クオートされていない文字
                Yield m.Groups("NORMAL").Value.Trim()
            End If
        Next
    End Function
#End Region

End Class
