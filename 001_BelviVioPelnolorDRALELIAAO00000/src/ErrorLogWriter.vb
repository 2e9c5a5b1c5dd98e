Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' エラーログライター
''' </summary>
Public Class ErrorLogWriter
    Implements IDisposable

    ''' <summary>
    ''' ストリームライター
    ''' </summary>
    Private m_Writer As StreamWriter

    ''' <summary>
    ''' 出力先ファイルパス
    ''' </summary>
    Private m_Path As String

    ''' <summary>
    ''' ヘッダーを取得するメソッド
    ''' </summary>
    Private m_GetHeaderMessage As Func(Of String)

    ''' <summary>
    ''' エラー件数カウント用
    ''' </summary>
    Private m_ErrorCount As Integer = 0

    ''' <summary>
    ''' 破棄されたか
    ''' </summary>
    Private m_IsDisposed As Boolean

    ''' <summary>
    ''' エンコーディング
    ''' </summary>
    Private ReadOnly m_Encoding As Encoding = Encoding.Default

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="path_p">出力先ファイルパス</param>
    Public Sub New(path_p As String)
        m_Path = path_p
    End Sub

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="path_p">出力先ファイルパス</param>
    ''' <param name="getHeaderMessage_p">ヘッダーを取得するメソッド</param>
    Public Sub New(path_p As String, getHeaderMessage_p As Func(Of String))
        m_Path = path_p
        m_GetHeaderMessage = getHeaderMessage_p
    End Sub

    ''' <summary>
    ''' Dispose処理
    ''' </summary>
    ''' <param name="disposing">マネージドかアンマネージドか</param>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not m_IsDisposed Then
            If disposing Then
                If m_Writer IsNot Nothing Then
                    m_Writer.Dispose()
                    m_Writer = Nothing
                End If

            End If
        End If

        ' Set even when disposing is False, so the writer is never reopened afterwards.
        m_IsDisposed = True
    End Sub
#Region "IDisposable Support"
    ''' <summary>
    ''' Dispose処理
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(disposing As Boolean) に記述します。
        Dispose(True)
    End Sub
#End Region

    ''' <summary>
    ''' Dispose呼び出し && 出力ファイルパスを返す。
    ''' </summary>
    Public Function CloseAndReturnPath() As String
        Dispose()
        ' The path is still returned after closing, but the file exists only if something was
        ' written.
        Return Path
    End Function

    ''' <summary>
    ''' エラーログ書き込み
    ''' </summary>
    ''' <param name="message">メッセージ</param>
    Public Sub WriteError(message As String)
        '改行コードが混入している時は取り除いてから書き込む
        message = Regex.Replace(message, "[\r\n]+", " ")

        '書き込み
        Writer.WriteLine(message)

        ' Counts one per call, even if the message held line breaks. Header lines and FeedLine
        ' lines are not counted.
        m_ErrorCount += 1
    End Sub

    ''' <summary>
    ''' フィードコードを書き込む
    ''' </summary>
    Public Sub FeedLine()
        ' A first call here also creates the file and writes the header.
        Writer.WriteLine()
    End Sub

    ''' <summary>
    ''' ストリーム取得
    ''' </summary>
    Protected ReadOnly Property Writer As TextWriter
        Get
            '作成されていないならONに
            If Not m_IsDisposed AndAlso m_Writer Is Nothing Then
                ' The file is opened only on the first write and overwrites any existing file.
                ' If nothing is ever written, no file is created.
                m_Writer = New StreamWriter(Path, False, m_Encoding)

                'ヘッダーがあるなら書き込む
                If m_GetHeaderMessage IsNot Nothing Then

                    ' The header is fetched only once, when the file is first opened, and is
                    ' followed by one blank line.
                    m_Writer.WriteLine(m_GetHeaderMessage.Invoke())
                    m_Writer.WriteLine()

                End If

            End If

            ' After Dispose the guard above skips reopening and this returns Nothing, so
            ' writes must not follow Dispose or CloseAndReturnPath.
            Return m_Writer
        End Get
    End Property

    ''' <summary>
    ''' 出力先ファイルパス
    ''' </summary>
    Public ReadOnly Property Path() As String
        Get
            Return m_Path
        End Get
    End Property

    ''' <summary>
    ''' エラー件数
    ''' </summary>
    Public ReadOnly Property ErrorCount() As Integer
        Get
            Return m_ErrorCount
        End Get
    End Property

End Class
