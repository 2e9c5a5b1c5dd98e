' Builds, from one row of a control table, a read-only map from item name to IdktCtlCD code. Each
' column whose name starts with "x_" becomes an entry keyed by the name without that prefix. For
' example, column x_abc with value 3 becomes key "abc" mapped to CType(3, IdktCtlCD), and a DBNull
' value maps to code 0. When N2 is not in use, four transfer-reason entries are set to fixed codes
' before the map is wrapped as read-only.
Imports System.Collections.ObjectModel

''' <summary>
''' 機能：届書リストコントロールの取得クラス
''' </summary>
''' <remarks></remarks>
Public Class IdktControl

    ''' <summary>
    ''' 届書ID
    ''' </summary>
    ''' <remarks></remarks>
    Private m_IdktID As Short

    ''' <summary>
    ''' コントロール用
    ''' </summary>
    ''' <remarks></remarks>
    Private m_XcdDic As IDictionary(Of String, IdktCtlCD)
    ''' <summary>
    ''' A read-only wrapper over m_XcdDic, built once in the constructor and returned by Items.
    ''' </summary>
    Private m_XcdItems As ReadOnlyDictionary(Of String, IdktCtlCD)

    ''' <summary>
    ''' 届書コントロールの初期化
    ''' </summary>
    ''' <param name="row">届書コントロールテーブルの該当行</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal row As DataRow, ByVal useN2 As Boolean)
        ' Field(Of Short) throws if the ID column holds DBNull.
        m_IdktID = row.Field(Of Short)(SystemDataStore.Consts.FLD_TDKD_ID)

        '列名一覧から項目を抽出
        'x_xxx の形式であること
        m_XcdDic =
           (From c As DataColumn In row.Table.Columns
            Select n = c.ColumnName
            Where Text.RegularExpressions.Regex.IsMatch(n, "^x_")
           ).ToDictionary(Function(n) Text.RegularExpressions.Regex.Replace(n, "^x_", ""),
                          Function(n) CType(row.Field(Of Byte?)(n).GetValueOrDefault(), IdktCtlCD))

        ' These keys are assigned through the indexer, so they are added when the table has no
        ' matching x_ column and overwritten when it does.
        If useN2 = False Then
            m_XcdDic("n1_idou_jiyu") = IdktCtlCD.Normally
            m_XcdDic("n2_idou_jiyu") = IdktCtlCD.IllegitimateException
            m_XcdDic("n1_idou_jiyu_teisei") = IdktCtlCD.None
            m_XcdDic("n2_idou_jiyu_teisei") = IdktCtlCD.IllegitimateException
        End If

        'リードオンリーのため、先に作っておく
        m_XcdItems = New ReadOnlyDictionary(Of String, IdktCtlCD)(Me.m_XcdDic)
    End Sub

    ''' <summary>
    ''' 届書IDを取得します。
    ''' </summary>
    Public ReadOnly Property IdktID As Short
        Get
            Return m_IdktID
        End Get
    End Property

    ''' <summary>
    ''' 項目リストを取得します。
    ''' </summary>
    Public ReadOnly Property Items() As ReadOnlyDictionary(Of String, IdktCtlCD)
        Get
            ' The same wrapper instance is returned on every call.
            Return m_XcdItems
        End Get
    End Property
End Class
