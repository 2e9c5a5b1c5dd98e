Imports System.IO
Imports BelviVio.Pelnolor.DRALELIA.AO00000
Imports BelviVio.Pelnolor.Libs
Imports ClosedXML.Excel
Imports Xunit

''' <summary>
''' Each test gets a fresh OpenData, which opens the system data and re-creates the user data, so no
''' test depends on rows left by another.
''' </summary>
Public Class FileIOTests

    ''' <summary>
    ''' Import puts this line before every file it writes, so each test passes only data rows.
    ''' </summary>
    Private Const Header = "H01,1234567,1,2,2024/04/01,2,0,,,,1000001,事業所,東京都,0300000000,代表,代理,,,,E"
    ''' <summary>
    ''' ImportAddsGoodRowAndLogsBadRow makes its bad copy by replacing "19800101" in this row; its
    ''' postal fields "123" and "0001" are stored joined as "1230001".
    ''' </summary>
    Private Const RowA10 = "A10,1234567,,ﾔﾏﾀﾞ ﾀﾛｳ,山田 太郎,19800101,5,1234567890,1,123,0001,ﾄｳｷｮｳﾄ,東京都千代田区,0312345678,a@example.jp,20240401,11,200000,,0"
    ''' <summary>
    ''' In the summary report two copies of this row give F12 = 2, against F10 = 1 for one copy of
    ''' RowA10.
    ''' </summary>
    Private Const RowA40 = "A40,1234567,1000000001,ｽｽﾞｷ ﾊﾅｺ,鈴木 花子,19900202,6,2345678901,1,100,0001,,東京都港区,,,20240331,44,,,0"

    ''' <summary>新しいユーザーデータ (事業所番号あり) を開く</summary>
    Private Shared Sub OpenData()
        ' The order matters: system data first, then new user data, then the office number written
        ' into T_PROP and saved by UpdateProp.
        PjData.OpenDSys()
        PjData.CreateDUsr(True)
        ' This office number comes back in cell D5 of the summary report.
        DataTableHelpers.TKeyValue.SetValue(PjData.Usr.T_PROP, UserDataDb.Consts.SEC_JGYO, UserDataDb.Consts.KEY_JgyoNo, "1234567")
        PjData.Usr.UpdateProp()
    End Sub

    ''' <summary>
    ''' Writes Header plus the given lines to a new temp file, then runs the current format's Import
    ''' on it; the return value is that import's result, and errors go to ew.
    ''' </summary>
    Private Shared Function Import(ew As ErrorLogWriter, ParamArray lines As String()) As Integer
        Dim path = IO.Path.GetTempFileName()
        ' The file is written in Shift-JIS bytes, and the header always comes first because of the
        ' Concat.
        File.WriteAllLines(path, {Header}.Concat(lines), SjisFunc.GetSjisEncoding())
        Return PjData.GetTdkdDataFormat_Current().Import(path, ew)
    End Function

    ''' <summary>
    ''' Gives one string per current row, with its fields joined by "|" and the first column left
    ''' out of each row.
    ''' </summary>
    Private Shared Function Snapshot() As String()
        Return PjData.Usr.T_TDKD.AsCurrentRows().
            Select(Function(r) String.Join("|", r.ItemArray.Skip(1))).ToArray()
    End Function

    <Fact>
    Public Sub ImportAddsGoodRowAndLogsBadRow()
        OpenData()
        Using ew As New ErrorLogWriter(PjPath.GetImportErrorLogPath())
            ' The bad row differs from RowA10 only in its birth date, so one row imports and one
            ' error is counted.
            Dim bad = RowA10.Replace("19800101", "1985XXXX")
            Assert.Equal(1, Import(ew, RowA10, bad))
            Assert.Equal(1, ew.ErrorCount)
            ' The log is closed, which gives its path, before it is read; the bad value must
            ' appear in its text.
            Dim log = File.ReadAllText(ew.CloseAndReturnPath())
            Assert.Contains("1985XXXX", log)
            Assert.StartsWith("取り込みエラー_", Path.GetFileName(ew.Path))
        End Using
        ' Single() also checks that exactly one row was stored.
        Dim row = PjData.Usr.T_TDKD.AsCurrentRows().Single()
        Assert.Equal("山田 太郎", row("simei_kj"))
        Assert.Equal("1230001", row("postal_code"))
    End Sub

    <Fact>
    Public Sub ImportStopsAtRowLimit()
        OpenData()
        Dim tbl = PjData.Usr.T_TDKD
        ' Adding rows from 2 to the limit gives limit − 1 blank rows (99 if the limit is 100), so
        ' RowA10 fills the last place and RowA40 throws MaxTdkdDataException.
        For i = 2 To PjConsts.MaxTdkdDataCount
            tbl.Rows.Add(tbl.NewRow())
        Next
        Using ew As New ErrorLogWriter(PjPath.GetImportErrorLogPath())
            Assert.Throws(Of MaxTdkdDataException)(Sub() Import(ew, RowA10, RowA40))
            Assert.Equal(1, ew.ErrorCount)
        End Using
        Assert.Equal(PjConsts.MaxTdkdDataCount, tbl.AsCurrentRows().Count())
        ' Nothing was saved, so RejectChanges removes the blank rows and the imported one.
        tbl.RejectChanges()
    End Sub

    <Fact>
    Public Sub ExportedFileImportsToSameRows()
        OpenData()
        Using ew As New ErrorLogWriter(PjPath.GetImportErrorLogPath())
            Import(ew, RowA10, RowA40)
            ' The rows are saved before the snapshot and the export.
            PjData.Usr.UpdateTdkd()
            Dim before = Snapshot()
            Dim path = IO.Path.GetTempFileName()
            Using ff As New FileOutputForm()
                PjData.GetTdkdDataFormat_Current().Export(path, ff.TdkdHeader)
            End Using
            ' ToArray takes the rows first, so deleting them does not change the sequence being
            ' walked.
            PjData.Usr.T_TDKD.AsCurrentRows().ToArray().ForEach(Sub(r) r.Delete())
            PjData.Usr.UpdateTdkd()
            ' Exporting and importing again gives the same 2 rows with no errors and an equal
            ' snapshot.
            Assert.Equal(2, PjData.GetTdkdDataFormat_Current().Import(path, ew))
            Assert.Equal(0, ew.ErrorCount)
            Assert.Equal(before, Snapshot())
        End Using
    End Sub

    <Fact>
    Public Sub SummaryReportHoldsCountsPerFormType()
        OpenData()
        Using ew As New ErrorLogWriter(PjPath.GetImportErrorLogPath())
            Import(ew, RowA10, RowA40, RowA40)
        End Using
        PjData.Usr.UpdateTdkd()
        ' ".xlsx" is added to the temp name.
        Dim path = IO.Path.GetTempFileName() & ".xlsx"
        Using ff As New FileOutputForm()
            ReportTdkd.Execute(ff.TdkdHeader, ff.TdkdSummary, PjPath.GetReportTemplatePath(), path)
        End Using
        Using book As New XLWorkbook(path)
            Dim sheet = book.Worksheet(1)
            Assert.Equal(1234567, sheet.Cell("D5").GetValue(Of Integer)())
            Assert.Equal(1, sheet.Cell("F10").GetValue(Of Integer)())
            Assert.Equal(2, sheet.Cell("F12").GetValue(Of Integer)())
            Assert.Equal(0, sheet.Cell("K10").GetValue(Of Integer)())
            ' K17 holds 3, the one RowA10 plus the two RowA40 rows.
            Assert.Equal(3, sheet.Cell("K17").GetValue(Of Integer)())
        End Using
    End Sub

    <Fact>
    Public Sub PasteFromTheListScreenAddsTwoLines()
        OpenData()
        ' There are two tab-separated lines with an empty second field; the third field is the
        ' number checked in knyu_no.
        Clipboard.SetText("31" & vbTab & vbTab & "1000000003" & vbTab & "ｻﾄｳ" & vbCrLf &
                          "32" & vbTab & vbTab & "1000000004" & vbTab & "ﾀｶﾊｼ" & vbCrLf)
        MsgBoxR.Caption = "DRALELIA"
        Using answer As New Windows.Forms.Timer With {.Interval = 100}, fm As New FmMain()
            fm.Show()
            AnswerOk(answer)
            ' The list screen is opened with btnUf200 before the toolbar's paste button is
            ' clicked.
            DirectCast(Find(fm, "btnUf200"), Button).PerformClick()
            DirectCast(Find(fm, "tbStandard"), ToolStrip).Items("btnStdPaste").PerformClick()
        End Using
        ' The pasted rows keep the clipboard's order, so the last one has kana "ﾀｶﾊｼ".
        Assert.Equal({"1000000003", "1000000004"}, PjData.Usr.T_TDKD.AsCurrentRows().Select(Function(r) r("knyu_no").ToString()))
        Assert.Equal("ﾀｶﾊｼ", PjData.Usr.T_TDKD.AsCurrentRows().Last()("simei_kn"))
    End Sub

End Class
