' Builds absolute paths for the application's files under fixed folders given relative to the
' working base: user and system databases, error logs, report templates, the lock file and the Dsk
' file. Most getters pass through GetSubDir, which creates the folder on demand, so the directory
' of the returned path exists. GetDUsrPath does not create its folder; InitializeDir creates all
' five folders up front. Log names embed the current time, and import and paste logs go through
' GetUniquePath to get a numbered name.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.IO
Imports BelviVio.Pelnolor.Libs

''' <summary>
''' アプリケーションで使用するパスを表す定数を保持します。
''' </summary>
Friend NotInheritable Class PjPath
    ''' <summary>
    ''' These relative folder names are resolved to absolute paths through IOFunc.GetCompletePath in
    ''' GetSubDir and GetDUsrPath.
    ''' </summary>
    Private Const DIR_DB As String = ".\_DB"
    ''' <summary>
    ''' 配布直後の初期ファイルを格納するディレクトリを表す定数を保持します。
    ''' </summary>
    Private Const DIR_FILES__INIT As String = ".\_FILES"
    Private Const DIR_LOGS As String = ".\_LOGS"
    Private Const DIR_PROP As String = ".\_PROP"
    Private Const DIR_SYS As String = ".\_SYS"

    ''' <summary>
    ''' The user database sits under DIR_DB and the system database under DIR_SYS, each reached by
    ''' its own getter.
    ''' </summary>
    Private Const FNAME_DB_DUSR As String = "AO00000_DUsr.db3"
    Private Const FNAME_SYS_DSYS As String = "AO00000_DSys.dbx"

    Private Const FNAME_PROP_TMPL As String = "届書データ総括票_Template01.xlsx"
    Private Const FNAME_PROP_JGYO As String = "実施事業所情報登録・変更届_Template01.xlsx"
    Private Const FNAME_PROP_IDKT As String = "加入者異動情報訂正（取消）届_Template01.xlsx"
    Private Const FNAME_PROP_LCK As String = "AO00000.lck"
    Private Const FNAME_PROP_DSK As String = "AO00000.dsk"

    ''' <summary>
    ''' The system log name carries only the date, so all system errors of one day share one file
    ''' name. Import and paste names carry the time to the second and also get a counter.
    ''' </summary>
    Private Const FMT_LOGS_SYSTEM As String = "システムエラー_{0:yyyyMMdd}.txt"
    Private Const FMT_LOGS_IMPORT As String = "取り込みエラー_{0:yyyyMMdd_HHmmss}.txt"
    Private Const FMT_LOGS_PASTE As String = "貼り付けエラー_{0:yyyyMMdd_HHmmss}.txt"

#Region " コンストラクタ "

    ''' <summary>
    ''' クラスの新しいインスタンスを生成します。
    ''' </summary>
    ''' <remarks>
    ''' 他のクラスからこのコンストラクタを呼び出すことはできません。<br/>
    ''' このクラスのメンバは直接クラス名から呼び出してください。
    ''' </remarks>
    Private Sub New()
    End Sub

#End Region

#Region " private メソッド "

    ''' <summary>
    ''' 実行ファイルのディレクトリ位置からの相対パスである指定のディレクトリの絶対パスを返します。<br/>
    ''' 必要な場合は、ディレクトリを生成します。
    ''' </summary>
    ''' <param name="relativeDirName">実行ファイルのディレクトリ位置からの相対パスであるディレクトリ名。</param>
    ''' <returns>
    ''' <list type="bullet">
    ''' <item><paramref name="relativeDirName" /> の完全パス。</item>
    ''' </list>
    ''' </returns>
    Private Shared Function GetSubDir(ByVal relativeDirName As String) As String
        Dim subdir As String = IOFunc.GetCompletePath(relativeDirName)
        ' CreateDirectory also creates missing parent folders; the existence check skips the call
        ' when the folder is already there.
        If Not System.IO.Directory.Exists(subdir) Then
            System.IO.Directory.CreateDirectory(subdir)
        End If
        Return subdir
    End Function

    ''' <summary>
    ''' 指定されたディレクトリに既存のファイルとは異なる完全パスを返します。
    ''' </summary>
    ''' <param name="baseDir">探索するディレクトリ。</param>
    ''' <param name="baseFileName">ファイル名。</param>
    ''' <returns>
    ''' <list type="bullet">
    ''' <item>他のファイルと異なる完全パス。</item>
    ''' </list>
    ''' </returns>
    Private Shared Function GetUniquePath(ByVal baseDir As String, ByVal baseFileName As String) As String
        If String.IsNullOrEmpty(baseDir) Then
            Throw New ArgumentException("baseDir に値がありません")
        End If
        If String.IsNullOrEmpty(baseFileName) Then
            Throw New ArgumentException("baseFileName に値がありません")
        End If

        Dim p As String

        ' The counter is appended even on the first attempt. For the base name log.txt the
        ' candidates are log_1.txt, log_2.txt and so on until one does not exist, so the bare name
        ' is never returned.
        Dim i As Integer = 1
        Do
            Dim fname As String = Path.GetFileNameWithoutExtension(baseFileName) + String.Format("_{0}", i) + Path.GetExtension(baseFileName)
            ' GetFullPath normalizes the combined path, so the result is absolute even though
            ' baseDir came from a relative constant.
            p = Path.GetFullPath(Path.Combine(baseDir, fname))
            i += 1
        Loop While File.Exists(p)

        Return p
    End Function

#End Region

#Region " public メソッド "

    ''' <summary>
    ''' アプリケーションで使用するディレクトリを初期化します。
    ''' </summary>
    Public Shared Sub InitializeDir()
        ' Creates each of the five folders if missing; folders that already exist are left as they
        ' are.
        For Each d As String In { _
            DIR_DB _
            , DIR_FILES__INIT _
            , DIR_LOGS _
            , DIR_PROP _
            , DIR_SYS _
        }
            GetSubDir(d)
        Next
    End Sub

    ''' <summary>
    ''' 「DUsr ファイル」の以下の位置を示す絶対パスを返します。
    ''' </summary>
    Public Shared Function GetDUsrPath() As String
        ' Unlike the other getters, this does not create the DB folder, so it depends on
        ' InitializeDir having created it.
        Return IOFunc.GetCompletePath(Path.Combine(DIR_DB, FNAME_DB_DUSR))
    End Function

    ''' <summary>
    ''' システムエラーログファイルの以下の位置を示す絶対パスを返します。
    ''' </summary>
    ''' <returns>
    ''' <list type="bullet">
    ''' <item>システムエラーログファイルの位置を示す絶対パス。</item>
    ''' </list>
    ''' </returns>
    ''' <remarks>
    ''' ディレクトリがなかった場合は生成します。
    ''' </remarks>
    Public Shared Function GetSystemErrorLogPath() As String
        ' Not passed through GetUniquePath, so every call on the same day returns the same file
        ' name.
        Return Path.Combine(GetSubDir(DIR_LOGS), String.Format(FMT_LOGS_SYSTEM, DateTime.Now))
    End Function

    ''' <summary>
    ''' 取り込みエラーログファイルの以下の位置を示す絶対パスを返します。
    ''' </summary>
    ''' <returns>
    ''' <list type="bullet">
    ''' <item>取り込みエラーログファイルの位置を示す絶対パス。</item>
    ''' </list>
    ''' </returns>
    ''' <remarks>
    ''' ディレクトリがなかった場合は生成します。<br/>
    ''' また、ファイル位置と重複した場合は連番を振ります。
    ''' </remarks>
    Public Shared Function GetImportErrorLogPath() As String
        ' The directory is created before GetUniquePath checks it for existing files with the same
        ' name.
        Return GetUniquePath(GetSubDir(DIR_LOGS), String.Format(FMT_LOGS_IMPORT, DateTime.Now))
    End Function

    ''' <summary>
    ''' 貼り付けエラーログファイルの以下の位置を示す絶対パスを返します。
    ''' </summary>
    ''' <returns>
    ''' <list type="bullet">
    ''' <item>貼り付けエラーログファイルの位置を示す絶対パス。</item>
    ''' </list>
    ''' </returns>
    ''' <remarks>
    ''' ディレクトリがなかった場合は生成します。
    ''' </remarks>
    Public Shared Function GetPasteErrorLogPath() As String
        Return GetUniquePath(GetSubDir(DIR_LOGS), String.Format(FMT_LOGS_PASTE, DateTime.Now))
    End Function

    ''' <summary>
    ''' レポートテンプレートファイルの以下の位置を示す絶対パスを返します。
    ''' </summary>
    ''' <returns>
    ''' <list type="bullet">
    ''' <item>レポートテンプレートファイルの位置を示す絶対パス。</item>
    ''' </list>
    ''' </returns>
    ''' <remarks>
    ''' ディレクトリがなかった場合は生成します。
    ''' </remarks>
    Public Shared Function GetReportTemplatePath() As String
        Return Path.Combine(GetSubDir(DIR_PROP), FNAME_PROP_TMPL)
    End Function
    ''' <summary>
    ''' Only the folder is created; nothing here checks whether the template file itself exists.
    ''' </summary>
    Public Shared Function GetReportJgyoTemplatePath() As String
        Return Path.Combine(GetSubDir(DIR_PROP), FNAME_PROP_JGYO)
    End Function
    Public Shared Function GetReportIdktTemplatePath() As String
        Return Path.Combine(GetSubDir(DIR_PROP), FNAME_PROP_IDKT)
    End Function

    ''' <summary>
    ''' ロックファイルの以下の位置を示す絶対パスを返します。
    ''' </summary>
    Public Shared Function GetBtLockPath() As String
        ' PjData.BtLock builds its lock object from this path on first access.
        Return Path.Combine(GetSubDir(DIR_PROP), FNAME_PROP_LCK)
    End Function

    ''' <summary>
    ''' Dsk ファイルの以下の位置を示す絶対パスを返します。
    ''' </summary>
    Public Shared Function GetDskPath() As String
        ' The same path is opened as an IniFile by PjData.Dsk and written as XML by
        ' PjFunc.StoreFormLayout.
        Return Path.Combine(GetSubDir(DIR_PROP), FNAME_PROP_DSK)
    End Function

    ''' <summary>
    ''' DSys の以下の位置を示す絶対パスを返します。
    ''' </summary>
    Public Shared Function GetDSysPath() As String
        ' The system database lives in DIR_SYS, apart from the user database in DIR_DB, and PjData
        ' opens or creates it from this path.
        Return Path.Combine(GetSubDir(DIR_SYS), FNAME_SYS_DSYS)
    End Function

#End Region

End Class
