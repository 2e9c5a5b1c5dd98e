Option Explicit On
Option Strict On

''' <summary>
''' 個人データ ヘッダーフォーマット例外クラス
''' </summary>
Public Class IdktDataHeaderException
    Inherits Exception

#Region "constructor"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="message_p"></param>
    Public Sub New(ByVal message_p As String)
        ' These are personal-data types, separate from the employer ones, so the two file
        ' kinds can be caught apart. This one covers header format errors.
        MyBase.New(message_p)
    End Sub

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="message_p"></param>
    ''' <param name="innerException_p"></param>
    Public Sub New(ByVal message_p As String, ByVal innerException_p As Exception)
        ' Keeps the underlying exception, so its cause and stack trace stay attached.
        MyBase.New(message_p, innerException_p)
    End Sub

#End Region
End Class

''' <summary>
''' 個人データ データバージョンチェック例外クラス
''' </summary>
Public Class IdktDataVersionException
    Inherits Exception

#Region "constructor"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="message_p"></param>
    Public Sub New(ByVal message_p As String)
        ' This is distinct from IdktDataHeaderException, so a version mismatch is caught apart
        ' from a bad header.
        MyBase.New(message_p)
    End Sub

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="message_p"></param>
    ''' <param name="innerException_p"></param>
    Public Sub New(ByVal message_p As String, ByVal innerException_p As Exception)
        ' Keeps the underlying exception, so its cause and stack trace stay attached.
        MyBase.New(message_p, innerException_p)
    End Sub

#End Region
End Class
