Imports System.IO
Imports BelviVio.Pelnolor.DRALELIA.AO00000
Imports BelviVio.Pelnolor.DRALELIA.AO00000.Controls
Imports BelviVio.Pelnolor.Libs
Imports Xunit

''' <summary>
''' Each test opens the main form with OpenList and reads back from the table or the store after the
''' grid actions.
''' </summary>
Public Class ListInputTests

    ''' <summary>
    ''' The values in Person follow this order, and SetRow matches them by index.
    ''' </summary>
    Private Shared ReadOnly Cols As String() = {"n1_idou_jiyu", "n2_idou_jiyu", "knyu_no", "simei_kn", "simei_kj", "birth_ymd", "sex", "kiso_nen_no", "idou_ymd", "n1_base_kyuyo"}

    ''' <summary>届書 1100 (新規取得) の必須項目がそろった行</summary>
    Private Shared Function Person(knyuNo As Long, Optional simeiKj As Object = "山田　太郎", Optional n1 As String = "11") As Object()
        ' The values are reason n1, an empty n2, the number, kana, kanji, birth 19800101, sex "5",
        ' kiso number, change date 20240401 and base pay 250000.
        Return {n1, "", knyuNo, "ﾔﾏﾀﾞ ﾀﾛｳ", simeiKj, 19800101, "5", "1234567890", 20240401, 250000}
    End Function

    Private Shared Sub SetRow(row As DataRow, values As Object())
        ' The values must have at least as many entries as Cols.
        For i = 0 To Cols.Length - 1
            row(Cols(i)) = values(i)
        Next
    End Sub

    ''' <summary>事業所を登録し、行を登録済みにしてから、プログラムの開始 (メニュー) から一覧入力を開く。確認には OK で答える</summary>
    Private Shared Function OpenList(answer As Windows.Forms.Timer, ParamArray rows As Object()()) As FmMain
        PjData.OpenDSys()
        PjData.CreateDUsr(True)
        DataTableHelpers.TKeyValue.SetValue(PjData.Usr.T_PROP, UserDataDb.Consts.SEC_JGYO, UserDataDb.Consts.KEY_JgyoNo, "1234567")
        PjData.Usr.UpdateProp()
        ' The table is filled first, so the new rows join the loaded data.
        PjData.Usr.FillTdkd()
        For Each values In rows
            Dim row = PjData.Usr.T_TDKD.NewRow()
            SetRow(row, values)
            PjData.Usr.T_TDKD.Rows.Add(row)
        Next
        ' The rows are saved, so the list opens with no pending changes.
        PjData.Usr.UpdateTdkd()
        ' The loop waits for the flag to go false, pumping messages for at most 10 seconds, and
        ' then goes on either way.
        PjData.MenuFirstShown = True
        MsgBoxR.Caption = "DRALELIA"
        Dim fm As New FmMain()
        fm.Show()
        Dim limit = Now.AddSeconds(10)
        Do While PjData.MenuFirstShown AndAlso Now < limit
            Application.DoEvents()
        Loop
        ' After btnUf200 opens the list, AnswerOk arms the timer that answers confirmations with
        ' OK.
        DirectCast(Find(fm, "btnUf200"), Button).PerformClick()
        AnswerOk(answer)
        Return fm
    End Function

    Private Shared Function Grid(fm As Form) As DataGridViewPx
        Return DirectCast(Find(fm, "dgvData"), DataGridViewPx)
    End Function

    ''' <summary>
    ''' Finds a toolbar button by name and clicks it.
    ''' </summary>
    Private Shared Sub Click(fm As Form, button As String)
        DirectCast(Find(fm, "tbStandard"), ToolStrip).Items(button).PerformClick()
    End Sub

    ''' <summary>
    ''' Re-reads the table from the store, so it shows only what was saved.
    ''' </summary>
    Private Shared Function Reload() As DataRow()
        PjData.Usr.FillTdkd()
        Return PjData.Usr.T_TDKD.Rows.Cast(Of DataRow)().ToArray()
    End Function

    ' A row added to the list's data and a change are registered and read back.
    <Fact>
    Public Sub EnteredRowsAreRegisteredAndReadBack()
        Using answer As New Windows.Forms.Timer With {.Interval = 100}, fm = OpenList(answer, Person(1000000001))
            Dim tbl = PjData.Usr.T_TDKD
            Dim added = tbl.NewRow()
            SetRow(added, Person(1000000002))
            ' One row is added and the first row's pay changes from 250000 to 300000, and one
            ' registration saves both.
            tbl.Rows.Add(added)
            tbl.Rows(0)("n1_base_kyuyo") = 300000
            Click(fm, "btnStdRegist")
            Assert.False(DsFunc.GetHasChanges(PjData.Usr.T_TDKD))
        End Using
        Dim rows = Reload()
        Assert.Equal({1000000001L, 1000000002L}, rows.Select(Function(r) r.Field(Of Long)("knyu_no")))
        Assert.Equal(300000, rows(0)("n1_base_kyuyo"))
    End Sub

    ' The check marks a missing required name, a reason the matrix refuses and a number ending in a line feed, moves to the first error, and registration is refused.
    <Fact>
    Public Sub CheckMarksBadRowsAndRegistrationIsRefused()
        Using answer As New Windows.Forms.Timer With {.Interval = 100},
              fm = OpenList(answer, Person(1000000001), Person(1000000002, DBNull.Value), Person(1000000003, n1:="12"), Person(1000000004))
            Dim dgv = Grid(fm)
            Dim rows = PjData.Usr.T_TDKD.Rows
            ' Nine digits followed by a line feed must count as a non-numeric value.
            rows(3)("kiso_nen_no") = "123456789" & vbLf
            Click(fm, "btnStdCheck")
            Assert.False(rows(0).HasErrors)
            Assert.Equal("必須項目が入力されていません。", rows(1).GetColumnError("simei_kj"))
            Assert.Equal("コード表外の値が入力されています。", rows(2).GetColumnError("n1_idou_jiyu"))
            Assert.Equal("数値以外の文字が入力されています。", rows(3).GetColumnError("kiso_nen_no"))
            ' The cursor goes to the first error, row 1 in the simei_kj column.
            Assert.Equal("simei_kj", dgv.CurrentCell.OwningColumn.DataPropertyName)
            Assert.Equal(1, dgv.CurrentCell.RowIndex)

            rows(0)("n1_base_kyuyo") = 300000
            ' Registration is refused while errors stand, so the change stays pending and the
            ' store still holds 250000.
            Click(fm, "btnStdRegist")
            Assert.True(DsFunc.GetHasChanges(PjData.Usr.T_TDKD))
        End Using
        Assert.Equal(250000, Reload()(0)("n1_base_kyuyo"))
    End Sub

    ' A deleted row is registered as deleted; undo brings back what was changed and not registered.
    <Fact>
    Public Sub DeleteIsRegisteredAndUndoRestores()
        Using answer As New Windows.Forms.Timer With {.Interval = 100}, fm = OpenList(answer, Person(1000000001), Person(1000000002))
            Dim dgv = Grid(fm)
            dgv.Rows(0).Selected = True
            ' Deleting the selected first row leaves 1 row in the binding source.
            dgv.ContextMenuStrip.Items("zpDataRowDelete").PerformClick()
            Assert.Equal(1, DirectCast(dgv.DataSource, BindingSource).Count)
            Click(fm, "btnStdRegist")
            ' This change comes after the delete was registered, so undo brings back 250000 but
            ' not the deleted row.
            PjData.Usr.T_TDKD.Rows(0)("n1_base_kyuyo") = 300000
            Click(fm, "btnStdUndo")
            Assert.False(DsFunc.GetHasChanges(PjData.Usr.T_TDKD))
            Assert.Equal(250000, PjData.Usr.T_TDKD.Rows(0)("n1_base_kyuyo"))
        End Using
        ' Only the second person remains in the store.
        Assert.Equal({1000000002L}, Reload().Select(Function(r) r.Field(Of Long)("knyu_no")))
    End Sub

    ' 個別入力 on the blank row Mono adds for the new row opens a new record; the blank row is dropped.
    <Fact>
    Public Sub EditOnTheNewRowOpensANewRecord()
        Using answer As New Windows.Forms.Timer With {.Interval = 100}, fm = OpenList(answer, Person(1000000001))
            Dim dgv = Grid(fm)
            ' A blank row added to the table becomes grid row 1, where the cursor is put.
            PjData.Usr.T_TDKD.Rows.Add(PjData.Usr.T_TDKD.NewRow())
            dgv.CurrentCell = dgv(0, 1)
            Click(fm, "btnStdEdit")
            ' "追加" shows a new record was opened, and no pending change means the blank row was
            ' dropped.
            Assert.Equal("追加", Find(fm, "lblIndicator").Text)
            Assert.False(DsFunc.GetHasChanges(PjData.Usr.T_TDKD))
        End Using
    End Sub

    ' Deleting all rows (as export does) leaves no current cell, not the new row (Mono adds rows there).
    <Fact>
    Public Sub DeletingAllRowsAddsNoBlankRow()
        Using answer As New Windows.Forms.Timer With {.Interval = 100}, fm = OpenList(answer, Person(1000000001))
            Dim dgv = Grid(fm)
            dgv.Rows(0).Selected = True
            dgv.ContextMenuStrip.Items("zpDataRowDelete").PerformClick()
            ' Pending messages are handled before the grid is checked.
            Application.DoEvents()
            Assert.Null(dgv.CurrentCell)
            Assert.Equal(DataRowState.Deleted, PjData.Usr.T_TDKD.Rows.Cast(Of DataRow)().Single().RowState)
        End Using
    End Sub

    ' Filtering while a cell is in edit writes its value into no other row.
    <Fact>
    Public Sub FilterChangesNoRow()
        ' Only the second row contains "鈴木", so the filter narrows the list to it before the empty
        ' keyword clears it.
        Using answer As New Windows.Forms.Timer With {.Interval = 100}, fm = OpenList(answer, Person(1000000001), Person(1000000002, "鈴木　一郎", "31"))
            Dim dgv = Grid(fm)
            dgv.Focus()
            dgv.CurrentCell = dgv(0, 0)
            ' The next tab holds the keyword box and the filter button.
            DirectCast(Find(fm, "ListInputForm"), ListInputForm).SelectNextTab()
            Dim keyword = Find(fm, "txtKeyword")
            keyword.Focus()
            For Each word In {"鈴木", ""}
                keyword.Text = word
                DirectCast(Find(fm, "btnFilter"), Button).PerformClick()
                Application.DoEvents()
            Next
            ' The grid's count includes the new row, so 1 is taken off, leaving 2.
            Assert.Equal(2, dgv.Rows.Count - 1)
            Assert.False(DsFunc.GetHasChanges(PjData.Usr.T_TDKD))
        End Using
    End Sub

    ' An emptied number cell stores no value and lets the cursor go.
    <Fact>
    Public Sub EmptiedNumberCellStoresNoValue()
        Using answer As New Windows.Forms.Timer With {.Interval = 100}, fm = OpenList(answer, Person(1000000001))
            Dim dgv = Grid(fm)
            Dim col = dgv.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = "knyu_no").Index
            dgv.Focus()
            dgv.CurrentCell = dgv(col, 0)
            ' The editor is emptied and the cursor moved right, which commits the empty value.
            dgv.EditingControl.Text = ""
            dgv.CurrentCell = dgv(col + 1, 0)
            Assert.Equal(col + 1, dgv.CurrentCellAddress.X)
            Assert.Equal(DBNull.Value, PjData.Usr.T_TDKD.Rows(0)("knyu_no"))
        End Using
    End Sub

    ' A right click on the new row gives the new-row menu.
    <Fact>
    Public Sub RightClickOnTheNewRowGivesTheNewRowMenu()
        Using answer As New Windows.Forms.Timer With {.Interval = 100}, fm = OpenList(answer, Person(1000000001))
            Dim dgv = Grid(fm)
            Dim rect = dgv.GetRowDisplayRectangle(dgv.NewRowIndex, False)
            ' OnMouseDown is protected, so it is called through reflection: a right click 5 pixels
            ' inside the new row's rectangle.
            GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dgv, {New MouseEventArgs(MouseButtons.Right, 1, rect.X + 5, rect.Y + 5, 0)})
            Assert.Equal("mnuDataRowNew", dgv.ContextMenuStrip.Name)
        End Using
    End Sub

    ' The selected rows go to the clipboard as tab text and as Shift-JIS CSV, in the grid's column order.
    <Fact>
    Public Sub CopyPutsSelectedRowsAsTabTextAndShiftJisCsv()
        Using answer As New Windows.Forms.Timer With {.Interval = 100}, fm = OpenList(answer, Person(1000000001), Person(1000000002, "鈴木　花子"))
            Dim dgv = Grid(fm)
            dgv.Rows(1).Selected = True
            dgv.ContextMenuStrip.Items("zpDataRowCopy").PerformClick()
            ' Ten values joined by tabs plus six more tabs make 16 fields, the last six empty.
            Dim line = "11" & vbTab & vbTab & "1000000002" & vbTab & "ﾔﾏﾀﾞ ﾀﾛｳ" & vbTab & "鈴木　花子" & vbTab & "19800101" & vbTab & "5" & vbTab &
                       "1234567890" & vbTab & "20240401" & vbTab & "250000" & New String(CChar(vbTab), 6)
            Dim data = Clipboard.GetDataObject()
            Assert.Equal(line, data.GetData(DataFormats.UnicodeText).ToString())
            ' The CSV form is a MemoryStream of Shift-JIS bytes; TrimEnd drops the line end, and
            ' the rest must equal the tab text with commas.
            Dim csv = DirectCast(data.GetData(DataFormats.CommaSeparatedValue), MemoryStream).ToArray()
            Assert.Equal(line.Replace(vbTab, ","), SjisFunc.GetSjisEncoding().GetString(csv).TrimEnd())
        End Using
    End Sub

    ' Rows chosen as a user does, a click on one row header and a Shift+click on another, are all copied.
    <Fact>
    Public Sub ShiftClickedRowsAreAllCopied()
        Using answer As New Windows.Forms.Timer With {.Interval = 100}, fm = OpenList(answer, Person(1000000001), Person(1000000002), Person(1000000003))
            Dim dgv = Grid(fm)
            ' This gives the screen point 10 by 5 pixels into a row's header cell (column −1).
            Dim header = Function(row As Integer) dgv.PointToScreen(dgv.GetCellDisplayRectangle(-1, row, False).Location + New Size(10, 5))
            UserClick(fm, header(0))
            UserClick(fm, header(2), withShift:=True)
            dgv.ContextMenuStrip.Items("zpDataRowCopy").PerformClick()
            ' The third field of each copied line is knyu_no, and all three rows must appear.
            Assert.Equal({"1000000001", "1000000002", "1000000003"}, Clipboard.GetText().Split({vbCrLf}, StringSplitOptions.None).Select(Function(l) l.Split(CChar(vbTab))(2)))
        End Using
    End Sub

    ' The list's (テスト) button opens the test screen, whose Copy Matrix puts the reason matrix on the clipboard.
    <Fact>
    Public Sub TestButtonOpensTheTestScreen()
        ' No rows are needed to open the test screen.
        Using answer As New Windows.Forms.Timer With {.Interval = 100}, fm = OpenList(answer)
            Click(fm, "btnStdTest")
            Assert.Equal("テスト", DirectCast(Find(fm, "CodeMatrixForm"), CodeMatrixForm).ContentName)
            DirectCast(Find(fm, "btnCopyMtrx"), Button).PerformClick()
            ' The copied matrix begins with "N1|N2", a tab, "SP", a tab and "11".
            Assert.StartsWith("N1|N2" & vbTab & "SP" & vbTab & "11", Clipboard.GetText())
        End Using
    End Sub

End Class
