' File and path helpers built on System.IO. They resolve paths against a base folder or the
' application base directory, truncate a file, check a file name, and read text lines lazily. The
' public line readers check their arguments when called, then hand off to an iterator that opens
' the file only once enumeration starts.
Imports System.IO
Imports System.Text

''' <summary>ファイル入出力に関する関数集</summary>
Public NotInheritable Class IOFunc
    Private Sub New()
    End Sub


    ''' <summary>相対パスを基準フォルダからの絶対パスに変換します。</summary>
    ''' <param name="basePath_p">基準フォルダパス</param>
    ''' <param name="path_p">相対パス</param>
    Public Shared Function GetAbsolutePath(basePath_p As String, path_p As String) As String
        ' Path.Combine ignores the base when path_p is rooted. GetFullPath then resolves "." and
        ' ".." segments. Example: "C:\app" with "..\data\x.txt" gives "C:\data\x.txt".
        Return Path.GetFullPath(Path.Combine(basePath_p, path_p))
    End Function

    ''' <summary>実行アセンブリ格納フォルダからの絶対パスを取得</summary>
    ''' <param name="filePath">ファイルパス</param>
    Public Shared Function GetCompletePath(filePath As String) As String
        Dim BASE_PATH As String = AppDomain.CurrentDomain.BaseDirectory

        #Region "filePath empty"
        ' An empty or null path returns the base directory as is, without passing it through
        ' GetFullPath.
        If String.IsNullOrEmpty(filePath) Then
            Return BASE_PATH
        End If
        #End Region

        Return GetAbsolutePath(BASE_PATH, filePath)
    End Function


    ''' <summary>指定されたファイルの内容をクリアする。</summary>
    ''' <param name="filePath">ファイルパス(絶対パス)</param>
    Public Shared Sub ClearFile(filePath As String)
        ' FileMode.Create truncates an existing file to zero length or creates a new one.
        ' FileShare.None makes the open fail if another handle holds the file.
        Using fs As New FileStream(filePath, FileMode.Create, FileAccess.Write, FileShare.None)
            ' 空のファイルを作成する
        End Using
    End Sub


    ''' <summary>
    ''' ファイル名の妥当性を調査する。
    ''' </summary>
    ''' <param name="fileName">ファイル名</param>
    Public Shared Function IsValidFileName(fileName As String) As Boolean
        ' Null or empty counts as valid. Invalid file-name characters are checked, so
        ' separators such as "\" are rejected.
        Return If(String.IsNullOrEmpty(fileName), True,
                  If(fileName.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0, False, True))
    End Function

    ''' <summary>テキストファイル行を列挙します。</summary>
    ''' <param name="path">テキストファイルパス</param>
    Public Shared Function EnumerateAllLines(path As String) As IEnumerable(Of String)
        ' These checks run when the method is called, because this wrapper is not an iterator. The
        ' file can still disappear before enumeration opens it.
        If path Is Nothing Then Throw New ArgumentNullException("path")
        If path = "" Then Throw New ArgumentException("pathが空文字です")

        If Not File.Exists(path) Then
            Throw New FileNotFoundException("ファイルが見つかりません", path)
        End If

        ' Encoding.Default is used when no encoding is given, and its meaning depends on platform
        ' and runtime.
        Return EnumerateAllLinesCore(path, Encoding.Default)
    End Function

    ''' <summary>テキストファイル行を列挙します。</summary>
    ''' <param name="path">ファイルパス</param>
    ''' <param name="encoding">ファイルの文字エンコーディング</param>
    Public Shared Function EnumerateAllLines(path As String, encoding As Encoding) As IEnumerable(Of String)
        If path Is Nothing Then Throw New ArgumentNullException("path")
        If path = "" Then Throw New ArgumentException("pathが空文字です")

        If Not File.Exists(path) Then
            Throw New FileNotFoundException("ファイルが見つかりません", path)
        End If

        Return EnumerateAllLinesCore(path, encoding)
    End Function

    ''' <summary>エラーチェックずみのテキストファイル行を列挙します。</summary>
    ''' <param name="path">テキストファイルパス</param>
    ''' <param name="encoding">ファイルの文字エンコーディング</param>
    <DebuggerStepThrough()> _
    Private Shared Iterator Function EnumerateAllLinesCore(path As String, encoding As Encoding) As IEnumerable(Of String)
        ' The file stays open while enumeration runs and closes when enumeration ends or the
        ' enumerator is disposed. This StreamReader constructor still honours a byte order mark
        ' over the given encoding.
        Using sr As New IO.StreamReader(path, encoding)
            Dim line As String = sr.ReadLine()
            While line IsNot Nothing
                Yield line
                line = sr.ReadLine()
            End While
        End Using
    End Function
End Class
