' Tallies how often each distinct string occurs in a sequence, fixing the counts at construction
' in a read-only dictionary; the total is recomputed from those counts on each read.
Option Explicit On
Option Strict On

Imports System.Collections.ObjectModel

''' <summary>
''' sIdktData サマリクラス
''' </summary>
Public Class IdktSummary

#Region "内部フィールド"
    ''' <summary>
    ''' 総計
    ''' </summary>
    Private m_Items As IDictionary(Of String, Integer)
#End Region

#Region "外部プロパティ"
    ''' <summary>
    ''' 総計
    ''' </summary>
    Public ReadOnly Property Items As IDictionary(Of String, Integer)
        Get
            Return m_Items
        End Get
    End Property

    ''' <summary>
    ''' 行数カウント
    ''' </summary>
    Public ReadOnly Property TotalCount As Integer
        Get
            Return m_Items.Values.Sum()
        End Get
    End Property

#End Region

#Region "コンストラクタ"
    Public Sub New(ByVal rcs As IEnumerable(Of String))
        ' Grouping by the value itself makes one key per distinct string: {"A","B","A"} gives A→2,
        ' B→1, and TotalCount 3.
        m_Items = New ReadOnlyDictionary(Of String, Integer)(rcs.GroupBy(Function(r) r).ToDictionary(Function(g) g.Key, Function(g) g.Count()))
    End Sub
#End Region
 
End Class
