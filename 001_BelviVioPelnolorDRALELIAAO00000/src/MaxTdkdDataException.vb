Option Explicit On
Option Strict On

''' <summary> 
''' 届書_データリスト_データ上限エラー例外クラス
''' </summary> 
Public Class MaxTdkdDataException
    Inherits Exception

#Region "Fields"
    ''' <summary>単位ごとの上限数</summary>
    Private m_MaxCount As Integer
#End Region

#Region "constructor"

    Public Sub New(maxCount_p As Integer)
        ' The message comes from a Shared function because MyBase.New must run first, before
        ' any instance member can be used.
        MyBase.New(GetMessage(maxCount_p))

        m_MaxCount = maxCount_p
    End Sub

#End Region

#Region "method"
    Private Shared Function GetMessage(maxCount_p As Integer) As String
        ' {1} is the limit and {0} a line break, so maxCount 500 gives "最大行数(500行)に到達しました。"
        ' with the second sentence on a new line.
        Return String.Format("最大行数({1}行)に到達しました。{0}" & _
                              "これ以上追加することはできません。",
                             vbCrLf,                     '0
                             maxCount_p)                 '1
    End Function
#End Region

#Region "property"
    Public ReadOnly Property MaxCount As Integer
        Get
            Return m_MaxCount
        End Get
    End Property
#End Region

End Class
