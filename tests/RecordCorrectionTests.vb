Imports System.IO
Imports ClosedXML.Excel
Imports BelviVio.Pelnolor.DRALELIA.AO00000
Imports Xunit

''' <summary>
''' The constructor runs for each test, giving new user data with office number 1234567 and a loaded
''' T_IDKT.
''' </summary>
Public Class RecordCorrectionTests

    Public Sub New()
        PjData.OpenDSys()
        PjData.CreateDUsr(True)
        DataTableHelpers.TKeyValue.SetValue(PjData.Usr.T_PROP, UserDataDb.Consts.SEC_JGYO, UserDataDb.Consts.KEY_JgyoNo, "1234567")
        PjData.Usr.UpdateProp()
        PjData.Usr.FillIdkt()
    End Sub

    ' 異動事由 11・13・31・32 は基準給与と訂正後の異動年月日・基準給与が必須、40 番台は訂正後の異動年月日が必須
    Private Shared Function AddRow(knyuNo As Long, jiyu As String, Optional jiyuTeisei As String = "") As DataRow
        ' Every row gets the same person, change date 20240401 and corrected date 20240501.
        Dim r = PjData.Usr.T_IDKT.NewRow()
        r("knyu_no") = knyuNo : r("simei_kj") = "山田　太郎" : r("birth_ymd") = 19650412 : r("sex") = "5"
        r("idou_ymd") = 20240401 : r("n1_idou_jiyu") = jiyu : r("idou_ymd_teisei") = 20240501
        r("n1_idou_jiyu_teisei") = jiyuTeisei
        ' In this single-line If both pay assignments depend on the reason, so reasons starting
        ' with "4" leave both pays empty.
        If Not jiyu.StartsWith("4") Then r("n1_base_kyuyo") = 250000 : r("n1_base_kyuyo_teisei") = 260000
        PjData.Usr.T_IDKT.Rows.Add(r)
        Return r
    End Function

    <Fact>
    Public Sub RowsRegisteredAndReadBack()
        Using f As New RecordCorrectionForm()
            AddRow(1001, "11")
            AddRow(1002, "44")
            ' DoCheck returns the number of rows in error, 0 here.
            Assert.Equal(0, f.DoCheck())
        End Using
        ' The rows are saved and re-read, so the values come from the store.
        PjData.Usr.UpdateIdkt()
        PjData.Usr.FillIdkt()
        Dim rows = PjData.Usr.T_IDKT.Rows.Cast(Of DataRow)().ToArray()
        Assert.Equal({1001L, 1002L}, rows.Select(Function(r) r.Field(Of Long)("knyu_no")))
        Assert.Equal(260000, rows(0).Field(Of Integer)("n1_base_kyuyo_teisei"))
    End Sub

    <Fact>
    Public Sub CheckFollowsTheItemControlOfTheReasons()
        Using f As New RecordCorrectionForm()
            Dim noDate = AddRow(1, "11") : noDate("idou_ymd_teisei") = DBNull.Value
            Dim badPair = AddRow(2, "11", "99")
            ' 訂正後の異動事由 40 の項目制御では訂正後の基準給与は不要
            Dim toLoss = AddRow(3, "11", "40") : toLoss("n1_base_kyuyo_teisei") = DBNull.Value
            Dim noReason = AddRow(4, "")
            ' Three of the four rows fail: noDate, badPair and noReason; toLoss passes because
            ' reason 40 needs no corrected pay.
            Assert.Equal(3, f.DoCheck())
            Assert.Equal("必須項目が入力されていません。", noDate.GetColumnError("idou_ymd_teisei"))
            Assert.NotEqual("", badPair.GetColumnError("n1_idou_jiyu_teisei"))
            Assert.False(toLoss.HasErrors)
            Assert.NotEqual("", noReason.GetColumnError("n1_idou_jiyu"))
        End Using
    End Sub

    <Fact>
    Public Sub ReportForFivePeopleFillsTwoSheets()
        For Each jiyu In {"11", "44", "31", "20", "13"}
            ' The count before each add gives knyu_no 1 to 5.
            AddRow(PjData.Usr.T_IDKT.Rows.Count + 1, jiyu)
        Next
        PjData.Usr.UpdateIdkt()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "idkt_test.xlsx")
        ReportIdkt.Execute(New IdktHeaderInfo(PjData.Usr.T_PROP), PjPath.GetReportIdktTemplatePath(), path)
        Using wb As New XLWorkbook(path)
            Assert.Equal({"BOX用1", "BOX用2"}, wb.Worksheets.Select(Function(s) s.Name))
            Dim s1 = wb.Worksheet(1)
            Assert.Equal("4", s1.Cell("C3").GetString())
            ' "2024" and the cells holding 2024, 5 and 1 come from the dates 20240401 and
            ' 20240501, and BH29 holds the corrected pay 260000.
            Assert.Equal("2024", s1.Cell("V9").GetString())
            Assert.Equal("退職喪失", s1.Cell("AV17").GetString())
            ' 31 (3人目) も月日まで書かれる
            Assert.Equal({"2024", "5", "1"}, {"AY30", "BD30", "BF30"}.Select(Function(a) s1.Cell(a).GetString()))
            Assert.Equal("260000", s1.Cell("BH29").GetString())
            Assert.Equal("5", wb.Worksheet(2).Cell("C7").GetString())
        End Using
        File.Delete(path)
    End Sub

    <Fact>
    Public Sub ReportWithNoRowsKeepsOneSheet()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "idkt_empty.xlsx")
        ReportIdkt.Execute(New IdktHeaderInfo(PjData.Usr.T_PROP), PjPath.GetReportIdktTemplatePath(), path)
        Using wb As New XLWorkbook(path)
            ' With no rows the template's first sheet is still kept.
            Assert.Equal({"BOX用1"}, wb.Worksheets.Select(Function(s) s.Name))
        End Using
        File.Delete(path)
    End Sub

    <Fact>
    Public Sub HundredFirstRowRefused()
        ' The table is filled to exactly the limit and saved before the form opens.
        For i = 1 To PjConsts.MaxIdktDataCount
            AddRow(i, "11")
        Next
        PjData.Usr.UpdateIdkt()
        Using fm As New Form(), f As New RecordCorrectionForm()
            fm.Controls.Add(f)
            fm.Show()
            Application.DoEvents()
            ' SendKeys は X の入力フォーカスのある窓へ送る (ウィンドウマネージャーのない Xvfb では自分で移す)
            Dim d = XOpenDisplay(IntPtr.Zero)
            XSetInputFocus(d, fm.Handle, 2, IntPtr.Zero)
            XCloseDisplay(d)
            f.dgvData.Focus()
            ' 利用者と同じく、キーで新規行へ入って入力する
            SendKeys.SendWait("^{DOWN}")
            SendKeys.SendWait("5{TAB}")
            ' The grid shows limit + 1 rows counting the row being typed, but the table stays at
            ' the limit, so the entry was not added.
            Assert.Equal(PjConsts.MaxIdktDataCount + 1, f.dgvData.RowCount)
            Assert.Equal(PjConsts.MaxIdktDataCount, PjData.Usr.T_IDKT.Rows.Count)
        End Using
    End Sub

End Class
