' Builds, from one row of a control table, a read-only map from item name to TdkdControlCode. Each
' column named with the "x_" prefix becomes an entry keyed without the prefix, its byte value cast
' to the enum. A DBNull value is read as 0, so for example x_abc = DBNull gives "abc" mapped to
' code 0. When N2 is not in use, two transfer-reason entries are set to fixed codes before the map
' is wrapped.
Imports System.Collections.ObjectModel

''' <summary>
''' 機能：届書グループリストコントロールの取得クラス
''' </summary>
''' <remarks></remarks>
Public Class TdkdControl

    ''' <summary>
    ''' 届書グループID
    ''' </summary>
    ''' <remarks></remarks>
    Private m_TdkdID As Short

    ''' <summary>
    ''' コントロール用
    ''' </summary>
    ''' <remarks></remarks>
    Private m_XcdDic As IDictionary(Of String, TdkdControlCode)
    ''' <summary>
    ''' A read-only wrapper over m_XcdDic, created once in the constructor and handed out by Items.
    ''' </summary>
    Private m_XcdItems As ReadOnlyDictionary(Of String, TdkdControlCode)

    ''' <summary>
    ''' 届書グループコントロールの初期化
    ''' </summary>
    ''' <param name="row">届書グループコントロールテーブルの該当行</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal row As DataRow, ByVal useN2 As Boolean)
        ' Field(Of Short) throws if the ID column holds DBNull.
        m_TdkdID = row.Field(Of Short)(SystemDataStore.Consts.FLD_TDKD_ID)

        '列名一覧から項目を抽出
        'x_xxx の形式であること
        m_XcdDic =
           (From c As DataColumn In row.Table.Columns
            Select n = c.ColumnName
            Where Text.RegularExpressions.Regex.IsMatch(n, "^x_")
           ).ToDictionary(Function(n) Text.RegularExpressions.Regex.Replace(n, "^x_", ""),
                          Function(n) CType(row.Field(Of Byte?)(n).GetValueOrDefault(), TdkdControlCode))

        ' The indexer adds each key when the table lacks the matching x_ column and overwrites it
        ' otherwise.
        If useN2 = False Then
            m_XcdDic("n1_idou_jiyu") = TdkdControlCode.Normally
            m_XcdDic("n2_idou_jiyu") = TdkdControlCode.IllegitimateException
        End If

        'リードオンリーのため、先に作っておく
        m_XcdItems = New ReadOnlyDictionary(Of String, TdkdControlCode)(Me.m_XcdDic)
    End Sub

    ''' <summary>
    ''' 届書グループIDを取得します。
    ''' </summary>
    Public ReadOnly Property TdkdID As Short
        Get
            Return m_TdkdID
        End Get
    End Property

    ''' <summary>
    ''' 項目リストを取得します。
    ''' </summary>
    Public ReadOnly Property Items() As ReadOnlyDictionary(Of String, TdkdControlCode)
        Get
            ' The same wrapper instance is returned on every call.
            Return m_XcdItems
        End Get
    End Property

End Class
