' Turns a pair of first- and second-kind movement reason codes into definition rows, an rc string,
' a numeric ID or a control object, using the shared in-memory tables under PjData. Each pair
' lookup finds the pair in JiyuMtrxTable by its two-column key. It rejects the pair if either
' reason's parent row has its enabled flag at 0, then follows data relations up to the ID row and
' from there to the class row. The DataRow overloads read the pair from the row's reason columns
' and delegate to the string versions. GetSummary maps every record from the user-store T_TDKD
' select command to its rc.
Imports System.Data.SQLite
Imports BelviVio.Pelnolor.DRALELIA.AO00000.SystemDataStore
Imports BelviVio.Pelnolor.Libs

Public NotInheritable Class DataMtn
    ''' <summary>
    ''' Private so the class can't be instantiated; every member is Shared.
    ''' </summary>
    Private Sub New()
    End Sub


    ''' <summary>特定交通手段を保持するT_TDKD行を取得する</summary>
    Public Shared Function GetTdkdClassRow(n1IdouJiyu As String, n2IdouJiyu As String) As DataRow

        ' A missing or disabled pair gives Nothing here, which is passed straight back.
        Dim idRow = DataMtn.GetTdkdIDRow(n1IdouJiyu, n2IdouJiyu)
        If idRow Is Nothing Then Return Nothing

        Return idRow.GetParentRow(Consts.R_TDKD_ID__TDKD_CLS)
    End Function

    Public Shared Function GetRC(n1IdouJiyu As String, n2IdouJiyu As String) As String

        Dim Row = GetTdkdIDRow(n1IdouJiyu, n2IdouJiyu)
        ' A failed pair lookup and an ID row without a class parent both end up returning ""
        ' below.
        Dim clsRow = If(Row Is Nothing, Nothing, Row.GetParentRow(Consts.R_TDKD_ID__TDKD_CLS))
        If clsRow Is Nothing Then Return ""

        Return clsRow.Field(Of String)("rc")
    End Function
    Public Shared Function GetRC(rowTdkd As DataRow) As String
        ' A Nothing row yields Nothing from the lookup and so "" from this overload.
        Dim Row = GetTdkdIDRow(rowTdkd)
        Dim clsRow = If(Row Is Nothing, Nothing, Row.GetParentRow(Consts.R_TDKD_ID__TDKD_CLS))
        If clsRow Is Nothing Then Return ""

        Return clsRow.Field(Of String)("rc")
    End Function

    ''' <summary>特定移動事由を保持する帰宅判定定義行を取得する</summary>
    Public Shared Function GetIdktClsRow(n1IdouJiyu As String, n2IdouJiyu As String) As DataRow

        ' Uses the same matrix lookup and enabled checks as GetTdkdIDRow, so it returns Nothing in
        ' the same cases.
        Dim idRow = DataMtn.GetIdktIDRow(n1IdouJiyu, n2IdouJiyu)
        If idRow Is Nothing Then Return Nothing

        Return idRow.GetParentRow(Consts.R_TDKD_ID__TDKD_CLS)
    End Function

    '------------TDKD定義（交通手段定義）--------------
    ''' <summary>特定交通手段を表すT_TDKD行を取得する</summary>
    ''' <param name="n1IdouJiyu">対象第一種内部開発移動事由</param>
    ''' <param name="n2IdouJiyu">対象第二種内部開発移動事由</param>
    Public Shared Function GetTdkdIDRow(n1IdouJiyu As String, n2IdouJiyu As String) As DataRow

        ' Nothing arguments become "" so Find always gets a two-part key; for example (Nothing,
        ' "X") searches for ("", "X").
        Dim jiyuRow = PjData.Sys.JiyuMtrxTable.Rows.Find({If(n1IdouJiyu, ""), If(n2IdouJiyu, "")})
        If jiyuRow Is Nothing Then Return Nothing

        ' A pair whose first or second reason row stores 0 in its enabled flag is treated like a
        ' pair that isn't in the matrix.
        If jiyuRow.GetParentRow(Consts.R_JIYU_MTRX__N1_IDOU_JIYU).Field(Of Byte)("n1_enabled") = 0 Then Return Nothing
        If jiyuRow.GetParentRow(Consts.R_JIYU_MTRX__N2_IDOU_JIYU).Field(Of Byte)("n2_enabled") = 0 Then Return Nothing

        Return jiyuRow.GetParentRow(Consts.R_JIYU_MTRX__TDKD_ID)
    End Function
    Public Shared Function GetTdkdIDRow(rowTdkd As DataRow) As DataRow

        If rowTdkd Is Nothing Then Return Nothing
        ' Reads the pair from the n1_idou_jiyu and n2_idou_jiyu columns, so the passed row must
        ' have both.
        Return GetTdkdIDRow(
            rowTdkd.Field(Of String)("n1_idou_jiyu"), rowTdkd.Field(Of String)("n2_idou_jiyu"))
    End Function

    ''' <summary>特定交通手段を表すT_TDKD_IDのTDKD_IDを取得する</summary>
    ''' <param name="n1IdouJiyu">対象第一種内部開発移動事由</param>
    ''' <param name="n2IdouJiyu">対象第二種内部開発移動事由</param>
    Public Shared Function GetTdkdId(n1IdouJiyu As String, n2IdouJiyu As String) As Short

        Dim rowTID = GetTdkdIDRow(n1IdouJiyu, n2IdouJiyu)
        ' 0 is the not-found value, the same key the control lookups below fall back to.
        If rowTID Is Nothing Then Return 0

        Return rowTID.Field(Of Short)(Consts.FLD_TDKD_ID)
    End Function

    ''' <summary>特定交通手段を保持する帰宅判定定義行を取得する</summary>
    ''' <param name="n1IdouJiyu">対象第一種内部開発移動事由</param>
    ''' <param name="n2IdouJiyu">対象第二種内部開発移動事由</param>
    Public Shared Function GetIdktIDRow(n1IdouJiyu As String, n2IdouJiyu As String) As DataRow

        ' The same key normalisation, enabled checks and TDKD_ID relation as GetTdkdIDRow.
        Dim jiyuRow = PjData.Sys.JiyuMtrxTable.Rows.Find({If(n1IdouJiyu, ""), If(n2IdouJiyu, "")})
        If jiyuRow Is Nothing Then Return Nothing

        If jiyuRow.GetParentRow(Consts.R_JIYU_MTRX__N1_IDOU_JIYU).Field(Of Byte)("n1_enabled") = 0 Then Return Nothing
        If jiyuRow.GetParentRow(Consts.R_JIYU_MTRX__N2_IDOU_JIYU).Field(Of Byte)("n2_enabled") = 0 Then Return Nothing

        Return jiyuRow.GetParentRow(Consts.R_JIYU_MTRX__TDKD_ID)
    End Function
    Public Shared Function GetIdktIDRow(rowIdkt As DataRow) As DataRow

        If rowIdkt Is Nothing Then Return Nothing
        Return GetIdktIDRow(
            rowIdkt.Field(Of String)("n1_idou_jiyu"), rowIdkt.Field(Of String)("n2_idou_jiyu"))
    End Function

    ''' <summary>特定交通手段を表すT_IDKT_IDのTDKD_IDを取得する</summary>
    ''' <param name="n1IdouJiyu">対象第一種内部開発移動事由</param>
    ''' <param name="n2IdouJiyu">対象第二種内部開発移動事由</param>
    Public Shared Function GetIdktIDIdktID(n1IdouJiyu As String, n2IdouJiyu As String) As Short

        Dim rowTID = GetIdktIDRow(n1IdouJiyu, n2IdouJiyu)
        ' Returns 0 when no enabled pair matches, as GetTdkdId does.
        If rowTID Is Nothing Then Return 0

        Return rowTID.Field(Of Short)(Consts.FLD_TDKD_ID)
    End Function


    ''' <summary>特定交通手段を表すTdkdControlを取得する</summary>
    ''' <param name="n1IdouJiyu">対象第一種内部開発移動事由</param>
    ''' <param name="n2IdouJiyu">対象第二種内部開発移動事由</param>
    Public Shared Function GetCTdkdCtl(n1IdouJiyu As String, n2IdouJiyu As String) As TdkdControl

        Dim rowTID = GetTdkdIDRow(n1IdouJiyu, n2IdouJiyu)
        ' Unknown or disabled pairs fall back to the control stored under key 0.
        Dim tdkdID = If(rowTID Is Nothing, CShort(0), rowTID.Field(Of Short)(Consts.FLD_TDKD_ID))

        Return PjData.CTdkdCtlDic(tdkdID)
    End Function
    Public Shared Function GetCTdkdCtl(rowTdkd As DataRow) As TdkdControl
        ' A Nothing row goes straight to the key-0 control without any lookup.
        If rowTdkd Is Nothing Then Return PjData.CTdkdCtlDic(CShort(0))
        Return GetCTdkdCtl(rowTdkd.Field(Of String)("n1_idou_jiyu"), rowTdkd.Field(Of String)("n2_idou_jiyu"))
    End Function

    ''' <summary>特定交通手段を表すIdktControlを取得する</summary>
    ''' <param name="n1IdouJiyu">対象第一種内部開発移動事由</param>
    ''' <param name="n2IdouJiyu">対象第二種内部開発移動事由</param>
    Public Shared Function GetCIdktCtl(n1IdouJiyu As String, n2IdouJiyu As String) As IdktControl

        Dim rowTID = GetIdktIDRow(n1IdouJiyu, n2IdouJiyu)
        ' The key is read from the FLD_TDKD_ID column of the row that GetIdktIDRow returns; 0 when
        ' no row is found.
        Dim tdkdID = If(rowTID Is Nothing, CShort(0), rowTID.Field(Of Short)(Consts.FLD_TDKD_ID))

        Return PjData.CIdktCtlDic(tdkdID)
    End Function
    Public Shared Function GetCIdktCtl(rowIdkt As DataRow) As IdktControl
        If rowIdkt Is Nothing Then Return PjData.CIdktCtlDic(CShort(0))
        Return GetCIdktCtl(rowIdkt.Field(Of String)("n1_idou_jiyu"), rowIdkt.Field(Of String)("n2_idou_jiyu"))
    End Function
    Public Shared Function GetCIdktCtl_Teisei(rowIdkt As DataRow) As IdktControl
        If rowIdkt Is Nothing Then Return PjData.CIdktCtlDic(CShort(0))
        ' Reads the n1_idou_jiyu_teisei and n2_idou_jiyu_teisei columns instead of n1_idou_jiyu
        ' and n2_idou_jiyu; it is otherwise the same as the DataRow overload of GetCIdktCtl.
        Return GetCIdktCtl(rowIdkt.Field(Of String)("n1_idou_jiyu_teisei"), rowIdkt.Field(Of String)("n2_idou_jiyu_teisei"))
    End Function

    ''' <summary>現在の交通手段定義の概要(要約)を得る</summary>
    Public Shared Function GetSummary() As TdkdSummary

        Dim tdkds As IEnumerable(Of String)
        Using cmd = PjData.Usr.Cmd_T_TDKD_Select()
            ' cmdを使いまわすのでExecute完逐次取得
            Dim posN1 As Integer = -1
            Dim posN2 As Integer = -1
            ' The reader is opened only to look up the column ordinals. It is closed at once so
            ' that AsEnumerable can execute the same command again.
            Using rdr = cmd.ExecuteReader()
                posN1 = rdr.GetOrdinal("n1_idou_jiyu")
                posN2 = rdr.GetOrdinal("n2_idou_jiyu")
            End Using
            ' Each record's two reason codes go through GetRC, so unknown or disabled pairs add ""
            ' to the sequence.
            tdkds = cmd.AsEnumerable(Of String)(Function(rec) DataMtn.GetRC(rec.GetString(posN1), rec.GetString(posN2)))
            ' The summary is built while cmd is still open, before the Using block disposes of it.
            Return New TdkdSummary(tdkds)
        End Using
    End Function
End Class
