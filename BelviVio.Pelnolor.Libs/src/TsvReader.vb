Imports System.Data.OleDb
Imports System.Diagnostics
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Text.RegularExpressions

#Disable Warning BC42376 ' 型の定義外にある XML コメントが参照されました。
Public Class TsvReader
#Enable Warning BC42376 ' 型の定義外にある XML コメントが参照されました。
    ''' <summary>
    ''' TSVの１行を要素が値である IEnumerable(Of String) に解析する正規表現
    ''' </summary>
    Private Shared s_reTsv As Regex

    Private Sub New()
    End Sub

    ''' <summary>
    ''' 静的信コンストラクタ
    ''' </summary>
    Shared Sub New()
        ' Every field must end in a tab. A quoted field is a quote, then characters other than
        ' a quote (tabs included) or doubled quotes, then a closing quote. Any text after that,
        ' up to the tab, is dropped. If that shape fails, the field is taken raw, quotes included.
        s_reTsv = New Regex("(?:" + _
                                    "(?<QUOTED>" + _
                                        """(?<DEQUOTE>(?:[^""]|(?<ESCAPED>""""))*)""" + _
                                        "[^\t]*" + _
                                    ")|(?<NORMAL>[^\t]*)" + _
                                ")" + _
                            "\t" _
                    )
    End Sub

    ''' <summary>
    ''' TSVファイルから行ごとに値を取得する
    ''' </summary>
    ''' <param name="filePath"></param>
    Public Shared Function Enumerate(filePath As String) As IEnumerable(Of IEnumerable(Of String))

        ' On .NET Framework, Encoding.Default is the system ANSI code page, not UTF-8.
        Return EnumerateTsv(filePath, System.Text.Encoding.Default)
    End Function

    ''' <summary>
    ''' TSVファイルから行ごとに値を取得する(エンコード指定あり)
    ''' </summary>
    ''' <param name="filePath"></param>
    ''' <param name="enc">ファイルのエンコーディング</param>
    Public Shared Function Enumerate(filePath As String, enc As Encoding) As IEnumerable(Of IEnumerable(Of String))
        Return EnumerateTsv(filePath, enc)
    End Function

    ''' <summary>
    ''' 文字列中の特定の文字をカウントする
    ''' </summary>
    ''' <param name="str"></param>
    ''' <param name="ch"></param>
    Private Shared Function StrCount(str As String, ch As Char) As Integer

        Return str.Count(Function(x As Char) x = ch)
    End Function

    ''' <summary>
    ''' ストリームの読み取り位置を先頭に戻す(ブランチをコンパイル時に制御)
    ''' </summary>
    ''' <param name="reader"></param>
    <Conditional("TSVREADER_USE_REWIND")>
    Private Shared Sub Rewind(reader As StreamReader)

        reader.DiscardBufferedData()
        reader.BaseStream.Position = 0

        ' プリアンブルが読み飛ばされたか確認
        Dim preamble() As Byte = reader.CurrentEncoding.GetPreamble()
        If preamble.Length > 0 Then

            Dim beginData() As Byte
            ReDim beginData(preamble.Length - 1)

            If reader.BaseStream.Read(beginData, 0, preamble.Length) <> preamble.Length _
                OrElse Not preamble.SequenceEqual(beginData) Then

                reader.DiscardBufferedData()
                reader.BaseStream.Position = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' TSVの１行を要素が値である IEnumerable(Of String) に解析し返す
    ''' </summary>
    ''' <param name="tsvLine">TSVの１行の文字列</param>
    Public Shared Function TsvLine2Values(tsvLine As String) As IEnumerable(Of String)

        ' Null or empty input gives no values at all, whereas ParseTsvLine would give one empty
        ' value.
        If String.IsNullOrEmpty(tsvLine) Then
            Return Enumerable.Empty(Of String)()
        Else
            Return ParseTsvLine(tsvLine)
        End If
    End Function

    ''' <summary>
    ''' TSVファイルから行ごとに値を取得する(StreamReader 用)
    ''' </summary>
    ''' <param name="reader">TSVファイルが持つストリームにアタッチされた StreamReader </param>
    Public Shared Iterator Function Enumerate(reader As StreamReader) As IEnumerable(Of IEnumerable(Of String))

        ' The reader is not disposed here; the caller keeps ownership of it.
        For Each strLine As String In EnumerateTsvLines(reader)
            Yield ParseTsvLine(strLine)
        Next
    End Function

    ''' <summary>
    ''' TSVファイルから行ごとに値を取得する(IEnumerable(Of String) 用)
    ''' </summary>
    ''' <param name="lines">TSVファイル内のストリーム読み込んだ行群</param>
    Public Shared Iterator Function Enumerate(lines As IEnumerable(Of String)) As IEnumerable(Of IEnumerable(Of String))

        For Each strLine As String In EnumerateTsvLines(lines)
            Yield ParseTsvLine(strLine)
        Next
    End Function

    ''' <summary>
    ''' TSVファイルから行ごとに値を取得するメソッド本体(ファイル操作)
    ''' </summary>
    ''' <param name="filePath"></param>
    ''' <param name="enc">ファイルのエンコーディング</param>
    Private Shared Iterator Function EnumerateTsv(filePath As String, enc As Encoding) As IEnumerable(Of IEnumerable(Of String))

        ' As an iterator, this opens the file on the first MoveNext and closes it when enumeration
        ' ends or the enumerator is disposed. Each new enumeration reopens the file.
        ' FileShare.Read lets other readers open it at the same time.
        Using stream As New FileStream(filePath, FileMode.Open, FileAccess.Read, FileShare.Read)

            Using reader As New StreamReader(stream, enc)

                For Each strLine As String In EnumerateTsvLines(reader)
                    Yield ParseTsvLine(strLine)
                Next
            End Using
        End Using
    End Function

    ''' <summary>
    ''' StreamReader から TSVの行ごとの文字列を推移する
    ''' </summary>
    ''' <param name="reader">有効な読み込み可能なストリームにアタッチされている StreamReader </param>
    Private Shared Iterator Function EnumerateTsvLines(reader As StreamReader) As IEnumerable(Of String)

        Do
            Dim tsvChunk As String = reader.ReadLine()

            If tsvChunk Is Nothing Then
                Exit Do
            End If

            ' Blank lines produce no row, but a blank line inside an open quoted field is kept by
            ' the loop below.
            If tsvChunk = "" Then
                Continue Do
            End If

            ' An odd quote count means a quoted field is still open, so the next line is joined
            ' with CRLF whatever line ending the file used. Doubled quotes keep parity, but a
            ' stray quote in an unquoted value also starts a join. For example, "a followed by b"
            ' becomes "a CRLF b".
            Do While StrCount(tsvChunk, """"c) Mod 2 = 1

                Dim continueLine As String = reader.ReadLine()

                If continueLine Is Nothing Then
                    ' End of input inside an open quoted field is an error rather than a partial
                    ' row.
                    Throw New TsvReaderException("不正な改行コードが含まれています")
                End If

                tsvChunk &= vbCrLf & continueLine
            Loop

            Yield tsvChunk
        Loop
    End Function

    ''' <summary>
    ''' TSVの行ごとの文字列を推移するメソッド本体(エラー処理)
    ''' </summary>
    ''' <param name="lines">行ごとに分けられた文字列</param>
    Private Shared Iterator Function EnumerateTsvLines(lines As IEnumerable(Of String)) As IEnumerable(Of String)

        Using iteratorOfLines As IEnumerator(Of String) = lines.GetEnumerator()

            Dim isEnd As Boolean = Not iteratorOfLines.MoveNext()

            Do While Not isEnd
                Dim strLine As String = iteratorOfLines.Current

                ' In Visual Basic, Nothing compares equal to "", so null lines are skipped like
                ' blank ones.
                If strLine <> "" Then

                    Do While StrCount(strLine, """"c) Mod 2 = 1

                        isEnd = Not iteratorOfLines.MoveNext()

                        If isEnd Then
                            Throw New TsvReaderException("不正な改行コードが含まれています")
                        End If

                        strLine &= vbCrLf & iteratorOfLines.Current
                    Loop

                    Yield strLine
                End If

                isEnd = Not iteratorOfLines.MoveNext()
            Loop
        End Using

    End Function

    ''' <summary>
    ''' TSVの行に含まれる、TSVの列一つ一つの文字列を推移する
    ''' </summary>
    ''' <param name="tsvLines">IEnumerable(Of String) 化された行単位の文字列読み取り結果</param>
    Private Shared Iterator Function ParseTsvLines(tsvLines As IEnumerable(Of String)) As IEnumerable(Of IEnumerable(Of String))

        For Each line In tsvLines
            Yield ParseTsvLine(line)
        Next
    End Function

    ''' <summary>
    ''' TSVの行に含まれる、TSVの列一つ一つの文字列を推移するメソッド本体
    ''' </summary>
    ''' <param name="tsvLine">1行の文字列</param>
    Private Shared Iterator Function ParseTsvLine(tsvLine As String) As IEnumerable(Of String)
        ' The appended tab lets the last field match. "a<TAB>b" gives a and b, a trailing tab
        ' gives a final empty value, and an empty line gives one empty value.
        tsvLine = (If(tsvLine, "")) & ControlChars.Tab

        For Each match As Match In s_reTsv.Matches(tsvLine)
            Dim val As String

            If match.Groups("QUOTED").Length > 0 Then
                val = match.Groups("DEQUOTE").Value

                ' Doubled quotes are collapsed only in quoted fields: "a""b" gives a"b.
                If match.Groups("ESCAPED").Length > 0 Then
                    val = val.Replace("""""", """")
                End If
            Else
                val = match.Groups("NORMAL").Value
            End If

            Yield val
        Next
    End Function
End Class

''' <summary>
''' TSVファイル読み込み時の例外
''' </summary>
Public Class TsvReaderException
    Inherits Exception

    ''' <summary>
    ''' 初期化済みインスタンスを生成
    ''' </summary>
    ''' <param name="message">例外メッセージ</param>
    Public Sub New(message As String)
        MyBase.New(message)
    End Sub
End Class
