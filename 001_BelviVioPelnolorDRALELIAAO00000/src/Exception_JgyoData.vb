Option Explicit On
Option Strict On

''' <summary>
''' 事業所データ ヘッダーフォーマット例外クラス
''' </summary>
Public Class JgyoDataHeaderException
    Inherits Exception

#Region "constructor"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="message_p"></param>
    Public Sub New(ByVal message_p As String)
        ' This is a separate type from the version exception, so callers can catch header
        ' format errors on their own.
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
''' 事業所データ データバージョンチェック例外クラス
''' </summary>
Public Class JgyoDataVersionException
    Inherits Exception

#Region "constructor"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="message_p"></param>
    Public Sub New(ByVal message_p As String)
        ' This is distinct from JgyoDataHeaderException, so a catch can tell a version
        ' mismatch apart from a malformed header.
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
