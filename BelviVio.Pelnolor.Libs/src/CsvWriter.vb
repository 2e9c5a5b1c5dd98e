' Formats values as CSV lines and writes them through a StreamWriter, either one it opens on a
' file itself or one the caller supplies. WriteAllLines calls WriteLine once per record, WriteLine
' uses CreateCsvLine, and CreateCsvLine puts each field through FormalizeCsvField, which adds
' quotes only where a value needs them. An optional quoteController callback can override each
' quoting decision. m_OpenThis records ownership, so Dispose closes the writer and stream only
' when this class created them.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Public Class CsvWriter
    Implements IDisposable

#Region "Private member"
    ''' <summary>
    ''' 取り出す列の区切り文字
    ''' </summary>
    Private Const SEP As String = ","
    ''' <summary>
    ''' 値を囲む文字
    ''' </summary>
    Private Const QUOTE As String = """"
    ''' <summary>
    ''' クオートが必要かをチェックするための正規表現
    ''' </summary>
    Private Shared s_reNeedQuote As New Regex("(^\s+)|([,\r\n""])|(\s+$)", RegexOptions.ExplicitCapture)

    ''' <summary>
    ''' 自分でストリームを開いた場合だけTrue
    ''' </summary>
    Private m_OpenThis As Boolean
    ''' <summary>
    ''' ストリームの文字エンコーディング
    ''' </summary>
    Private m_Encoding As Encoding
    ''' <summary>
    ''' CSVファイルに繋がるストリーム
    ''' </summary>
    Private m_Stream As Stream
    ''' <summary>
    ''' CSVファイルに書き込むときに使うライター
    ''' </summary>
    Private m_Writer As StreamWriter
    ''' <summary>
    ''' 開放されていればTrue
    ''' </summary>
    Private m_IsDisposed As Boolean
#End Region

#Region "Constructor"
    ''' <summary>
    ''' 新規CSVを作成するときに使用します
    ''' </summary>
    ''' <param name="filePath">作成するCSVファイルパス</param>
    Public Sub New(filePath As String)
        ' Uses Encoding.Default and does not append, so an existing file at the path is truncated.
        Me.New(filePath, Encoding.Default)
    End Sub
    ''' <summary>
    ''' CSVに追記するときに使用します
    ''' </summary>
    ''' <param name="filePath">追記するCSVファイルパス</param>
    ''' <param name="append">追記する場合 True、それ以外 False</param>
    Public Sub New(filePath As String, append As Boolean)
        Me.New(filePath, Encoding.Default, append)
    End Sub
    ''' <summary>
    ''' 新規CSVを作成するときに使用します
    ''' </summary>
    ''' <param name="filePath">作成するCSVファイルパス</param>
    ''' <param name="enc">CSVファイルのエンコーディング</param>
    Public Sub New(filePath As String, enc As Encoding)
        Me.New(filePath, enc, False)
    End Sub
    ''' <summary>
    ''' 新規CSVを作成または追記するときに使用します
    ''' </summary>
    ''' <param name="filePath">作成または追記するCSVファイルパス</param>
    ''' <param name="enc">CSVファイルのエンコーディング</param>
    ''' <param name="append">追記する場合 True、それ以外 False</param>
    Public Sub New(filePath As String, enc As Encoding, append As Boolean)
        m_OpenThis = True
        m_Encoding = enc
        ' FileMode.Append creates the file if it is missing and writes at its end, while Create
        ' truncates it. FileShare.None blocks every other open of the file until this object is
        ' disposed.
        m_Stream = New FileStream(filePath, If(append, FileMode.Append, FileMode.Create), System.IO.FileAccess.Write, FileShare.None)
        m_Writer = New StreamWriter(m_Stream, m_Encoding)
    End Sub
    ''' <summary>
    ''' 既にオープンされているストリームから作成したい場合に使用します
    ''' </summary>
    ''' <param name="writer_p">オープン済みのStreamWriterを渡してください</param>
    Public Sub New(writer_p As StreamWriter)
        ' m_Stream and m_Encoding are left as Nothing here. The caller keeps ownership of the
        ' writer and must flush and close it.
        m_OpenThis = False
        m_Writer = writer_p
    End Sub
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' 生成時にストリームをオープンしていればクローズするためにコールします
    ''' usingステートメントを使用している場合は呼ばないでください
    ''' </summary>
    ''' <param name="disposing">不要</param>
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The flag makes a repeated Dispose a no-op.
        If Not m_IsDisposed Then
            If disposing Then
                ' Owned objects are disposed writer first, so its buffered text is flushed to the
                ' stream before the stream closes.
                If m_OpenThis Then
                    If m_Writer IsNot Nothing Then
                        m_Writer.Dispose()
                    End If
                    If m_Stream IsNot Nothing Then
                        m_Stream.Dispose()
                    End If
                End If
                ' The references are cleared even for a caller-supplied writer, so any WriteLine
                ' after Dispose fails with a NullReferenceException.
                m_Writer = Nothing
                m_Stream = Nothing
            End If
        End If
        ' The flag is set even when disposing is False, in which case no disposal happened.
        m_IsDisposed = True
    End Sub

    ''' <summary>
    ''' 生成時にストリームをオープンしていればクローズするためにコールします
    ''' usingステートメントを使用している場合は呼ばないでください
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dispose(True) is the only path that releases the writer and stream.
        Dispose(True)
    End Sub

    ''' <summary>
    ''' 生成されたCSV１行文字列をCSVに追加する
    ''' </summary>
    ''' <param name="csvData">CSV１行分の文字列の列挙</param>
    ''' <param name="quoteController">ダブルクオートが必要かどうかをチェックしたい場合に使用する</param>
    Public Sub WriteAllLines(csvData As IEnumerable(Of IEnumerable), Optional quoteController As Func(Of String, Integer, Boolean, Boolean) = Nothing)
        ' Each inner sequence becomes one line, and the field index passed to quoteController
        ' starts again at 0 on every line.
        For Each iv As IEnumerable In csvData
            WriteLine(iv, quoteController)
        Next
    End Sub

    ''' <summary>
    ''' 文字列をCSVに追加する
    ''' </summary>
    ''' <param name="values">CSVに追加する値の列挙</param>
    ''' <param name="quoteController">ダブルクオートを必要と判断した時にダブルクオートを付加しないようにする場合に使用する</param>
    Public Sub WriteLine(values As IEnumerable, Optional quoteController As Func(Of String, Integer, Boolean, Boolean) = Nothing)
        ' The line ends with the writer's NewLine string. Text stays in the StreamWriter buffer
        ' until it is flushed or disposed.
        m_Writer.WriteLine(CreateCsvLine(values, quoteController))
    End Sub

    ''' <summary>
    ''' 与えられた文字列の列挙がCSVの１行の文字列になるように値を加工します
    ''' </summary>
    ''' <param name="values">CSVの項目列挙</param>
    ''' <param name="quoteController">ダブルクオートが必要かどうかをチェックしたい場合に使用する</param>
    ''' <returns>CSVの１行の文字列</returns>
    Public Shared Function CreateCsvLine(values As IEnumerable, Optional quoteController As Func(Of String, Integer, Boolean, Boolean) = Nothing) As String
        Dim buf As New StringBuilder()
        Dim i As Integer = 0
        For Each o As Object In values
            ' A null element becomes an empty field, and every other element is written by its
            ' ToString result.
            Dim v As String = If(o, "").ToString()
            buf.Append(FormalizeCsvField(v, i, quoteController)).Append(SEP)
            i += 1
        Next
        ' Removes the separator appended after the last field. A single empty value turns into
        ' ",", which is then trimmed to "", so it produces the same line as no values at all.
        If buf.Length > 0 Then
            buf.Length -= SEP.Length
        End If
        Return buf.ToString()
    End Function

    ''' <summary>
    ''' 与えられた文字列がCSVの１項目の文字列になるように値を加工します
    '''   必要な場合ダブルクオートで値を囲んだり、ダブルクオート内のダブルクオートをエスケープします
    ''' </summary>
    ''' <param name="value">CSVの１項目の文字列</param>
    ''' <param name="index">値を追加する位置</param>
    ''' <param name="quoteController">ダブルクオートが必要かどうかをチェックしたい場合に使用する</param>
    ''' <returns>加工後の文字列</returns>
    Private Shared Function FormalizeCsvField(value As String, index As Integer, Optional quoteController As Func(Of String, Integer, Boolean, Boolean) = Nothing) As String
        value = If(value, "")
        ' Quoting is needed for leading or trailing whitespace, which a reader would otherwise
        ' trim, and for any comma, CR, LF or quote character.
        Dim isNeedQuote As Boolean = s_reNeedQuote.IsMatch(value)
        If quoteController IsNot Nothing Then
            ' The callback receives the value, its column index and the computed decision, and its
            ' result replaces that decision. Returning False for a value that contains a comma
            ' writes the comma unquoted, which splits the field when read back.
            isNeedQuote = quoteController(value, index, isNeedQuote)
        End If
        If Not isNeedQuote Then
            Return value
        End If
        ' For example, a"b,c becomes "a""b,c", because embedded quotes are doubled before the
        ' value is wrapped.
        Return """" & value.Replace("""", """""") & """"
    End Function
#End Region

End Class
