' Supplies the format version required by IJgyoDataFormat as a fixed constant of 1; the class
' holds no other state or behavior.
Option Explicit On
Option Strict On

''' <summary>
''' 事業所_データフォーマット02 クラス
''' </summary>
Public Class JgyoDataFormat02
    Implements IJgyoDataFormat

    ''' <summary>
    ''' 事業所データフォーマットバージョン
    ''' </summary>
    Private Const s_JgyoFormatVersion As Integer = 1

    ''' <summary>
    ''' 事業所データバージョン
    ''' </summary>
    Public ReadOnly Property FormatVersion As Integer Implements IJgyoDataFormat.FormatVersion
        Get
            ' Returns the constant, so every instance reports the same version.
            Return s_JgyoFormatVersion
        End Get
    End Property

#Region "内部フィールド"
#End Region

#Region "外部プロパティ"
#End Region

#Region "コンストラクタ"
#End Region

#Region "メソッド"
#End Region
 
#Region "INENKINクラス定義の整合性確認"
#End Region

End Class
