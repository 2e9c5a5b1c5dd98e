Imports BelviVio.Pelnolor.Libs

''' <summary>
''' 異動記録訂正届作成 (T_IDKT の一覧入力と帳票出力)
''' </summary>
Public Class RecordCorrectionForm
    Inherits Controls.UserForm

#Region "フィールド"

    ''' <summary>コード欄の列名ごとのコード表ビュー (候補の表示とチェックに使う)</summary>
    Private ReadOnly m_CodeViews As Dictionary(Of String, DataView)

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' The code views are built once per form and keyed by the grid column's DataPropertyName. The
    ''' code columns use them for candidates, and CheckCell uses them for the out-of-table check.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        Dim sys = PjData.Sys
        ' Only the two second-pension views take the UseN2 setting from the user data.
        Dim useN2 = PjData.Usr.UseN2
        m_CodeViews = New Dictionary(Of String, DataView) From {
            {"sex", sys.NewCodeView(SystemDataStore.Consts.VC_SEX)},
            {"n1_idou_jiyu", sys.NewCodeView(SystemDataStore.Consts.VC_IDOU_JIYU_N1)},
            {"n2_idou_jiyu", sys.NewCodeView(SystemDataStore.Consts.VC_IDOU_JIYU_N2, useN2)},
            {"n1_idou_jiyu_teisei", sys.NewCodeView(SystemDataStore.Consts.VC_IDOU_JIYU_N1T)},
            {"n2_idou_jiyu_teisei", sys.NewCodeView(SystemDataStore.Consts.VC_IDOU_JIYU_N2T, useN2)}}
        ' Every code column's DataPropertyName must be a key in m_CodeViews, or the dictionary
        ' lookup throws KeyNotFoundException.
        For Each col In dgvData.Columns.OfType(Of Controls.DgvCodeTextBoxColumnPx)()
            Dim dv = m_CodeViews(col.DataPropertyName)
            ' コード表ビューは先頭列 (コード) で並んでいる
            col.CodeMember = dv.Table.Columns(0).ColumnName
            col.TextMember = DataTableHelpers.TCode.Consts.TEXT_S
            col.DataView = dv
        Next
    End Sub

#End Region

#Region "イベント・ハンドラ(UserForm)"

    Private Sub UserForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The grid shows T_IDKT rows in rowid order, which follows the order in which rows were
        ' created.
        bsIdkt.DataSource = PjData.Usr.T_IDKT
        bsIdkt.Sort = "rowid"
        dgvData.DataSource = bsIdkt
    End Sub

    Protected Overrides Sub OnPreDispose(e As EventArgs)
        ' The grid is unbound before the binding source is emptied.
        dgvData.DataSource = Nothing
        bsIdkt.DataSource = Nothing
        MyBase.OnPreDispose(e)
    End Sub

    Public Overrides Function GetIsDirty() As Boolean
        ' Data counts as unsaved when the grid's current row is still being edited or the table
        ' holds changes that were never accepted.
        Return dgvData.IsCurrentRowDirty OrElse DsFunc.GetHasChanges(PjData.Usr.T_IDKT)
    End Function

    Public Overrides Function QueryCloseDirty() As Libs.UserContents.CloseQueryState
        If Not PjFunc.QueryMessage(MBStyle.Btn_YesNo Or MBStyle.Ico_Exclamation Or MBStyle.Def_Button2, "未登録のデータは破棄されます。よろしいですか？") Then
            Return Libs.UserContents.CloseQueryState.Cancel
        End If
        ' 破棄する
        dgvData.CancelEdit()
        bsIdkt.CancelEdit()
        PjData.Usr.T_IDKT.RejectChanges()
        Return MyBase.QueryCloseDirty()
    End Function

#End Region

#Region "イベント・ハンドラ(ツールバー)"

    Private Sub btnStdBack_Click(sender As Object, e As EventArgs) Handles btnStdBack.Click
        Try
            Message.ClearMessages()
            ' Pending edits are committed before the screen is left, but nothing is registered
            ' here.
            If Not ValidateData() Then Return
            Owner.ShowContent(PrevContentType, True, True, Nothing)

        Catch ex As Exception
            Message.ShowExceptionMessageBox(ex)
        End Try
    End Sub

    Private Sub btnStdRegist_Click(sender As Object, e As EventArgs) Handles btnStdRegist.Click
        Try
            ' Both Using objects are disposed on every exit path, including the early Returns.
            Using h = New HoldToolStripItem(DirectCast(sender, ToolStripItem)), cc = New CurrentCursor()
                Message.ClearMessages()
                If Not ValidateData() Then Return

                ' The order is commit the edits, refuse when nothing changed, refuse when the
                ' check finds errors, then write.
                If Not GetIsDirty() Then
                    Message.SetMessage(HMessage.Invalid, HMessageInfo.Informtion, "データが変更されていないため、登録の必要はありません。")
                    Return
                End If
                If DoCheck() > 0 Then
                    Message.ShowMessageBox(HMessage.Invalid, HMessageInfo.One, "データ内にエラーが有るため登録できません。")
                    MoveToFirstError()
                    Return
                End If

                ' UpdateIdkt writes deletions first and then inserts and updates in one
                ' transaction, and then accepts the changes, so GetIsDirty is False afterwards.
                PjData.Usr.UpdateIdkt()
                Message.SetMessage(HMessage.Invalid, HMessageInfo.Complete, "データを登録しました。")
            End Using

        Catch ex As Exception
            Message.ShowExceptionMessageBox(ex)
        End Try
    End Sub

    Private Sub btnStdCheck_Click(sender As Object, e As EventArgs) Handles btnStdCheck.Click
        Try
            Using h = New HoldToolStripItem(DirectCast(sender, ToolStripItem)), cc = New CurrentCursor()
                Message.ClearMessages()
                If Not ValidateData() Then Return

                Dim errCnt = DoCheck()
                If errCnt = 0 Then
                    Message.SetMessage(HMessage.Invalid, HMessageInfo.Complete, "エラーはありません。")
                Else
                    ' The n0 format adds digit grouping, so 1234 rows with errors gives
                    ' "1,234件のデータにエラーが有ります。".
                    Message.ShowMessageBox(HMessage.Invalid, HMessageInfo.One, $"{errCnt:n0}件のデータにエラーが有ります。")
                    MoveToFirstError()
                End If
            End Using

        Catch ex As Exception
            Message.ShowExceptionMessageBox(ex)
        End Try
    End Sub

    Private Sub btnStdExportFile_Click(sender As Object, e As EventArgs) Handles btnStdExportFile.Click
        Try
            ' reportPath is declared outside the Using so the file can still be opened after the
            ' held toolbar item is released.
            Dim reportPath As String
            Using h = New HoldToolStripItem(DirectCast(sender, ToolStripItem))
                Message.ClearMessages()
                If Not ValidateData() Then Return

                ' 登録されていないデータがあったら処理しない
                If GetIsDirty() Then
                    Message.SetMessage(HMessage.Invalid, HMessageInfo.Informtion, "データの登録が完了していないため、ファイル出力することはできません。")
                    Return
                End If
                ' The dirty check has already passed, so no deleted rows remain and Rows.Count
                ' equals the number of current rows.
                If PjData.Usr.T_IDKT.Rows.Count = 0 Then
                    Message.SetMessage(HMessage.Invalid, HMessageInfo.Informtion, "出力するデータがありません。")
                    Return
                End If
                If DoCheck() > 0 Then
                    Message.ShowMessageBox(HMessage.Invalid, HMessageInfo.One, "データ内にエラーが有るため出力できません")
                    MoveToFirstError()
                    Return
                End If

                Dim header As IdktHeaderInfo
                Using cc = New CurrentCursor(), ff = New FileOutputForm2()
                    ' A cancelled dialog returns before anything is written or changed.
                    If ff.ShowDialog(Me) <> DialogResult.OK Then Return
                    header = ff.IdktHeader
                    reportPath = ff.ReportPath
                End Using

                Message.SetMessage(HMessage.Infomation, HMessageInfo.Wait, "データを出力しています...")
                Using cc = New CurrentCursor()
                    ' The report is written first, then the identification number is raised, and
                    ' then the exported rows are deleted. If Execute throws, the catch shows the
                    ' error and neither the number nor the rows change.
                    ReportIdkt.Execute(header, PjPath.GetReportIdktTemplatePath(), reportPath)

                    ' 識別No更新
                    PjData.Usr.IncrementIdentNo()

                    ' 出力したデータは削除する
                    PjData.Usr.T_IDKT.AsCurrentRows().ToArray().ForEach(Sub(r) r.Delete())
                    ' The identification number is saved by IncrementIdentNo through UpdateProp,
                    ' so it and this deletion are two separate transactions.
                    PjData.Usr.UpdateIdkt()
                End Using
                Message.SetMessage(HMessage.Invalid, HMessageInfo.Complete, "データを出力しました。")
            End Using

            ' The file is opened only on success, because each early Return leaves the Sub before
            ' this line.
            ShellFunc.OpenWithExplorer(reportPath)

        Catch ex As Exception
            Message.ShowExceptionMessageBox(ex)
        End Try
    End Sub

#End Region

#Region "イベント・ハンドラ(グリッド)"

    Private Sub dgvData_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgvData.CellBeginEdit
        ' 新しい行は最大行数まで
        If e.RowIndex = dgvData.NewRowIndex AndAlso PjData.Usr.T_IDKT.AsCurrentRows().Count() >= PjConsts.MaxIdktDataCount Then
            e.Cancel = True
            Message.SetMessage(HMessage.Invalid, HMessageInfo.One, New MaxIdktDataException(PjConsts.MaxIdktDataCount).Message)
            Return
        End If
        ' 不要・使用不可の項目は入力させない
        Dim xcd = GetCtlCD(e.RowIndex, e.ColumnIndex)
        ' Ignore and Except cells cannot be edited, and every other control code allows editing.
        e.Cancel = (xcd = IdktCtlCD.Ignore OrElse xcd = IdktCtlCD.Except)
    End Sub

    Private Sub dgvData_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvData.CellFormatting
        ' Header cells, which have index -1, are skipped.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        ' Control codes other than these three keep the grid's default style.
        Select Case GetCtlCD(e.RowIndex, e.ColumnIndex)
            Case IdktCtlCD.Required
                e.CellStyle.BackColor = PjColors.CELL_REQUIRED_BACK
            Case IdktCtlCD.Ignore
                e.CellStyle.BackColor = PjColors.CELL_IGNORE_BACK
                e.CellStyle.ForeColor = PjColors.CELL_IGNORE_FORE
            Case IdktCtlCD.Except
                e.CellStyle.BackColor = PjColors.CELL_EXCEPT_BACK
                e.CellStyle.ForeColor = PjColors.CELL_EXCEPT_FORE
        End Select
    End Sub

    Private Sub dgvData_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvData.CellValueChanged
        ' 異動事由が変わると行の項目制御が変わる
        If e.RowIndex >= 0 Then dgvData.InvalidateRow(e.RowIndex)
    End Sub

    Private Sub dgvData_CurrentCellChanged(sender As Object, e As EventArgs) Handles dgvData.CurrentCellChanged
        Dim cell = dgvData.CurrentCell
        If cell Is Nothing Then Return
        ' The message area shows the column error of the newly current cell. The row can be
        ' Nothing for the placeholder row.
        PjFunc.SetMessageFromDtColError(Message, GetDataRow(cell.RowIndex), cell.OwningColumn.DataPropertyName, True)
    End Sub

#End Region

#Region "入力チェック"

    ''' <summary>
    ''' 編集中のセル・行を確定する
    ''' </summary>
    Private Function ValidateData() As Boolean
        ' If the grid rejects the edited value, the check stops and the cell stays in edit mode.
        ' The binding source's EndEdit then puts the row into T_IDKT, so DoCheck and GetHasChanges
        ' can see it.
        If Not dgvData.EndEdit() Then Return False
        bsIdkt.EndEdit()
        Return True
    End Function

    ''' <summary>
    ''' 全行をチェックし、列エラーを設定する
    ''' </summary>
    ''' <returns>エラーが発生している行数</returns>
    Friend Function DoCheck() As Integer
        Dim errCnt As Integer = 0
        For Each row In PjData.Usr.T_IDKT.AsCurrentRows()
            ' Errors are cleared first, so marks from an earlier check do not survive a corrected
            ' value.
            row.ClearErrors()
            ' Every column is checked, including rowid and columns without rules, and CheckCell
            ' returns Nothing for those.
            For Each col As DataColumn In row.Table.Columns
                Dim msg = CheckCell(row, col)
                If msg IsNot Nothing Then row.SetColumnError(col, msg)
            Next

            ' 異動事由の組み合わせ (訂正後は指定がある場合のみ)
            If row.GetColumnError("n1_idou_jiyu") = "" AndAlso row.GetColumnError("n2_idou_jiyu") = "" AndAlso
               DataMtn.GetCIdktCtl(row).IdktID = 0 Then
                ' This runs only when both reason cells passed their own checks and no control
                ' entry matches (IdktID 0). If both reasons are empty the message says neither is
                ' given, and otherwise it says the pair is invalid.
                row.SetColumnError("n1_idou_jiyu", If(row.Nvl("n1_idou_jiyu") = "" AndAlso row.Nvl("n2_idou_jiyu") = "",
                                                      "第１・第２両方の異動事由が指定されていません。", "第１・第２の異動事由の組み合わせが無効です。"))
            End If
            ' The corrected reasons are checked only when at least one of them is given, so an
            ' empty corrected pair passes.
            If row.GetColumnError("n1_idou_jiyu_teisei") = "" AndAlso row.GetColumnError("n2_idou_jiyu_teisei") = "" AndAlso
               (row.Nvl("n1_idou_jiyu_teisei") <> "" OrElse row.Nvl("n2_idou_jiyu_teisei") <> "") AndAlso
               DataMtn.GetCIdktCtl_Teisei(row).IdktID = 0 Then
                row.SetColumnError("n1_idou_jiyu_teisei", "第１・第２の異動事由の組み合わせが無効です。")
            End If

            ' The count is of rows that have errors, not of single errors.
            If row.HasErrors Then errCnt += 1
        Next
        ' The grid is repainted so the new error marks show.
        dgvData.Invalidate()
        Return errCnt
    End Function

    ''' <returns>エラーメッセージ (エラーがなければ Nothing)</returns>
    Private Function CheckCell(row As DataRow, col As DataColumn) As String
        ' The order matters here. An empty value is an error only when required, so empty Except
        ' or Ignore cells pass. A filled Except cell is always an error, and a filled Ignore cell
        ' skips the content checks.
        Dim xcd = GetCtlCD(row, col.ColumnName)
        Dim value = row(col)

        If DbFunc.IsEmptyOrSpaceValue(value) Then
            Return If(xcd = IdktCtlCD.Required, "必須項目が入力されていません。", Nothing)
        End If
        If xcd = IdktCtlCD.Except Then Return "第２年金の項目が使用されています。"
        If xcd = IdktCtlCD.Ignore Then Return Nothing

        ' DataView.Find searches the view's sort key, which is the code column, and returns -1
        ' when the value is absent.
        If m_CodeViews.ContainsKey(col.ColumnName) AndAlso m_CodeViews(col.ColumnName).Find(value) < 0 Then
            Return "コード表外の値が入力されています。"
        End If
        ' Every column whose name contains "_ymd" is converted with CInt and passed to
        ' DateFunc.YmdExists.
        If col.ColumnName.Contains("_ymd") AndAlso Not DateFunc.YmdExists(CInt(value)) Then
            Return "日付が実在日ではありません。"
        End If
        Dim minValue = col.GetExProp(UserDataDb.Consts.EXPROP_MIN_VALUE)
        Dim maxValue = col.GetExProp(UserDataDb.Consts.EXPROP_MAX_VALUE)
        ' Only columns given a range by UserDataDb.SetRange carry MinValue, and SetRange always
        ' sets both ends. For example, knyu_no = 12345678901 exceeds 9999999999 and gives
        ' "(範囲:0～9999999999)".
        If minValue IsNot Nothing AndAlso (CLng(value) < CLng(minValue) OrElse CLng(value) > CLng(maxValue)) Then
            Return String.Format("数値が範囲外です。 (範囲:{0}～{1})", minValue, maxValue)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' 項目の制御コード。異動事由の項目制御により、訂正項目は訂正後の異動事由があればその項目制御による。
    ''' </summary>
    ''' <param name="row">対象行 (Nothing は新しい行)</param>
    Private Shared Function GetCtlCD(row As DataRow, columnName As String) As IdktCtlCD
        ' The reason columns decide the control. For "_teisei" columns the corrected reasons take
        ' over only when they match an entry (IdktID <> 0), and otherwise the original reasons
        ' apply. A column missing from Items gets the enum's default value.
        Dim ctl = DataMtn.GetCIdktCtl(row)
        If columnName.EndsWith("_teisei") Then
            Dim ctlTeisei = DataMtn.GetCIdktCtl_Teisei(row)
            If ctlTeisei.IdktID <> 0 Then ctl = ctlTeisei
        End If
        Return ctl.Items.GetValueOrDefault(columnName)
    End Function

    Private Function GetCtlCD(rowIndex As Integer, columnIndex As Integer) As IdktCtlCD
        ' This overload turns grid indexes into the data row and the bound column name.
        Return GetCtlCD(GetDataRow(rowIndex), dgvData.Columns(columnIndex).DataPropertyName)
    End Function

    Private Function GetDataRow(rowIndex As Integer) As DataRow
        ' TryCast gives Nothing when the grid row is not bound to a DataRowView.
        Dim drv = TryCast(dgvData.Rows(rowIndex).DataBoundItem, DataRowView)
        Return If(drv Is Nothing, Nothing, drv.Row)
    End Function

    ''' <summary>
    ''' 最初のエラーのセルへ移動する
    ''' </summary>
    Private Sub MoveToFirstError()
        ' Rows are visited in grid order, which is rowid order through bsIdkt.
        For Each gr As DataGridViewRow In dgvData.Rows
            Dim row = GetDataRow(gr.Index)
            If row Is Nothing OrElse Not row.HasErrors Then Continue For
            ' The first grid column in collection order that has an error is chosen. A row whose
            ' errors lie only in columns not in the grid is passed over.
            Dim col = dgvData.Columns.Cast(Of DataGridViewColumn)().FirstOrDefault(Function(c) row.GetColumnError(c.DataPropertyName) <> "")
            If col Is Nothing Then Continue For
            dgvData.Focus()
            dgvData.CurrentCell = gr.Cells(col.Index)
            ' 既にそのセルにいた場合もエラーを表示する
            dgvData_CurrentCellChanged(dgvData, EventArgs.Empty)
            Return
        Next
    End Sub

#End Region

End Class
