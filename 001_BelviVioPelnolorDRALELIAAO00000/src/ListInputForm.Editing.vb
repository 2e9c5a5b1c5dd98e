Imports System.ComponentModel
Imports BelviVio.Pelnolor.Libs

Partial Public Class ListInputForm

#Region "コンストラクタ"

    ''' <summary>
    ''' Sets up the form's scoped helpers, tabs, code lookup columns, the context menu and the
    ''' column width limit. Each Usable pairs a start action with an end action, and the handlers
    ''' below open these in Using blocks through InlineUsable. The width cap is read last, so it
    ''' reflects the widths set in the designer.
    ''' </summary>
    Public Sub New()

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' 処理中はタブと検索条件を操作させない (ツールバーのボタンは HoldToolStripItem で押せなくする)
        UPlayControlEnabled = New Usable(Sub() pnlConsoleArea.Enabled = False, Sub() pnlConsoleArea.Enabled = True)
        ' There is no start action here. The end action widens columns using only the rows
        ' currently displayed.
        UPlayAutoResizeColumns = New Usable(Nothing, Sub() AutoResizeColumns(False))
        UPlayMoveLast = New Usable(Nothing, Sub() MoveLast(False))

        ' フォーカスを一時的に退避先へ移す (グリッドの編集を確定させる)
        UEscapeDgvFocus = New Usable(Of Boolean)(
            Function()
                ' The Boolean returned here is passed to the end action. Focus is therefore given
                ' back to the grid only if the grid held it when the block began.
                Dim hadFocus = dgvData.ContainsFocus
                If hadFocus Then ctnEscaped.Focus()
                Return hadFocus
            End Function,
            Sub(hadFocus) If hadFocus Then dgvData.Focus())

        ' 処理中はセル移動で編集モードに入らない
        UEscapeDgvEditMode = New Usable(
            Sub()
                ' Ending the edit first commits the cell being typed in. Switching to
                ' EditProgrammatically then stops cell moves made during processing from opening
                ' an editor. The end action restores EditOnEnter.
                dgvData.EndEdit()
                dgvData.EditMode = DataGridViewEditMode.EditProgrammatically
            End Sub,
            Sub() dgvData.EditMode = DataGridViewEditMode.EditOnEnter)

        ' タブ
        tabRecord.ContentType = GetType(QualificationAcquisitionForm)
        tabFilter.ContentType = GetType(ListFilterForm)
        ' The MouseDown handlers are attached before InitializeTabs runs, so every tab the manager
        ' holds can be activated by a click.
        m_TabManager = New TabPanelManager(tlpTabs)
        For Each t In m_TabManager.Tabs
            AddHandler t.MouseDown, AddressOf tab_MouseDown
        Next
        m_TabManager.InitializeTabs()
        ' Ctrl+Tab and Ctrl+Shift+Tab cycle through the tabs using the same methods that implement
        ' ITabSelector.
        ShortcutKeys.Add(Keys.Control Or Keys.Tab, AddressOf SelectNextTab, Nothing)
        ShortcutKeys.Add(Keys.Control Or Keys.Shift Or Keys.Tab, AddressOf SelectPrevTab, Nothing)

        ' コード列のコード表
        colN1IdouJiyu.DataView = PjData.Sys.NewCodeView(SystemDataStore.Consts.VC_IDOU_JIYU_N1)
        ' Only the secondary transfer reason view takes the extra PjData.Usr.UseN2 argument.
        colN2IdouJiyu.DataView = PjData.Sys.NewCodeView(SystemDataStore.Consts.VC_IDOU_JIYU_N2, PjData.Usr.UseN2)
        colSex.DataView = PjData.Sys.NewCodeView(SystemDataStore.Consts.VC_SEX)
        colKyojuKbn.DataView = PjData.Sys.NewCodeView(SystemDataStore.Consts.VC_KYOJU_KBN)
        For Each col In {colN1IdouJiyu, colN2IdouJiyu, colSex, colKyojuKbn}
            ' A view built on T_IDOU_JIYU uses FLD_IDOU_JIYU as its code field. Every other view
            ' uses the generic CODE field. All four columns show the TEXT_S text.
            col.CodeMember = If(col.DataView.Table Is PjData.Sys.T_IDOU_JIYU, SystemDataStore.Consts.FLD_IDOU_JIYU, DataTableHelpers.TCode.Consts.CODE)
            col.TextMember = DataTableHelpers.TCode.Consts.TEXT_S
        Next

        ' mnuDataRow is the default menu. dgvData_MouseDown switches between it and mnuDataRowNew
        ' on each right click.
        dgvData.ContextMenuStrip = mnuDataRow

        ' 自動調整で広げる列幅の上限 (デザイン上の最大幅)
        m_MaxColumnWidth = dgvData.Columns.Cast(Of DataGridViewColumn)().Max(Function(col) col.Width)

    End Sub

#End Region

#Region "[Override] - 未登録データ"

    ''' <summary>
    ''' The form counts as dirty only once _tdkdTable exists and DsFunc reports pending changes in
    ''' it.
    ''' </summary>
    Public Overrides Function GetIsDirty() As Boolean
        Return _tdkdTable IsNot Nothing AndAlso DsFunc.GetHasChanges(_tdkdTable)
    End Function

    ''' <summary>
    ''' The flags from the base class are kept. Cancel is only added with Or, so other flags the
    ''' base set survive.
    ''' </summary>
    Public Overrides Function QueryCloseDirty() As Libs.UserContents.CloseQueryState
        Dim flag As Libs.UserContents.CloseQueryState = MyBase.QueryCloseDirty()

        ' 個別入力には未登録のデータをそのまま引き継ぐ
        If m_NextContentType Is GetType(IndividualInputForm) Then Return flag

        ' Button2 (No) is the default choice. Answering Yes rejects every pending change in
        ' _tdkdTable before the form is left.
        If PjFunc.QueryMessage(MBStyle.Btn_YesNo Or MBStyle.Ico_Exclamation Or MBStyle.Def_Button2, "入力中の情報は破棄されます。よろしいですか？") Then
            _tdkdTable.RejectChanges()
        Else
            flag = flag Or Libs.UserContents.CloseQueryState.Cancel
        End If

        Return flag
    End Function

#End Region

#Region "タブ送り機構"

    Public Sub SelectNextTab() Implements ITabSelector.SelectNextTab
        m_TabManager.SelectNextTab()
    End Sub

    Public Sub SelectPrevTab() Implements ITabSelector.SelectPrevTab
        m_TabManager.SelectPrevTab()
    End Sub

    Private Sub tab_MouseDown(sender As Object, e As MouseEventArgs)
        ' Clicking a tab activates it directly. The ActiveTabChanged handler then swaps the
        ' console content.
        m_TabManager.SetActiveTab(DirectCast(sender, Controls.TabPanel))
    End Sub

    Private Sub m_TabManager_PresentTabSelected(sender As Object, e As TabEventArgs) Handles m_TabManager.PresentTabSelected
        With e.Tab
            .BackColor = .SelectedBackColor
            .ForeColor = .SelectedForeColor
            .Padding = .SelectedPadding
            .Cursor = Cursors.Default
        End With
    End Sub

    Private Sub m_TabManager_PresentTabDeselected(sender As Object, e As TabEventArgs) Handles m_TabManager.PresentTabDeselected
        With e.Tab
            .BackColor = .DeselectedBackColor
            .ForeColor = .DeselectedForeColor
            .Padding = .DeselectedPadding
            .Cursor = Cursors.Hand
        End With
    End Sub

    Private Sub m_TabManager_ActiveTabChanged(sender As Object, e As TabEventArgs) Handles m_TabManager.ActiveTabChanged
        ' After the content is replaced, the header is refreshed. A newly shown
        ' QualificationAcquisitionForm would otherwise show an empty or stale notification name.
        pnlConsole.ShowContent(e.Tab.ContentType, True, False, Nothing)
        bsTdkd_CurrentItemChanged(bsTdkd, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' レコード情報：現在行の届書名称
    ''' </summary>
    Private Sub bsTdkd_CurrentItemChanged(sender As Object, e As EventArgs) Handles bsTdkd.CurrentItemChanged
        Dim header = TryCast(pnlConsole.CurrentContent, QualificationAcquisitionForm)
        If header Is Nothing Then Return

        Dim row = ToCurrentRow(bsTdkd)
        ' The class row is looked up from the row's n1 and n2 transfer reason codes. With no
        ' current row, or no matching class row, the name becomes an empty string.
        Dim clsRow = If(row Is Nothing, Nothing, DataMtn.GetTdkdClassRow(row.Field(Of String)("n1_idou_jiyu"), row.Field(Of String)("n2_idou_jiyu")))
        header.TdkdClsName = If(clsRow Is Nothing, "", clsRow.Field(Of String)(DataTableHelpers.TCode.Consts.TEXT_L))
    End Sub

#End Region

#Region "画面遷移"

    Private Sub btnStdBack_Click(sender As Object, e As EventArgs) Handles btnStdBack.Click

        Try
            Message.ClearMessages()

            ' If a pending edit cannot be committed, navigation stops.
            If Not ValidateData() Then
                Return
            End If

            ' QueryCloseDirty reads m_NextContentType, so the destination is recorded before
            ' ShowContent is called.
            m_NextContentType = GetType(MainMenuForm)
            Owner.ShowContent(GetType(MainMenuForm), True, True, Nothing)

        Catch ex As Exception
            CleanupException(ex, NameOf(btnStdBack_Click))

        End Try

    End Sub

    Private Sub btnStdTest_Click(sender As Object, e As EventArgs) Handles btnStdTest.Click

        Try
            Message.ClearMessages()

            If Not ValidateData() Then
                Return
            End If

            ' This follows the same order as the back button: validate, record the destination,
            ' then show it.
            m_NextContentType = GetType(CodeMatrixForm)
            Owner.ShowContent(GetType(CodeMatrixForm), True, True, Nothing)

        Catch ex As Exception
            CleanupException(ex, NameOf(btnStdTest_Click))

        End Try

    End Sub

    ''' <summary>
    ''' 個別入力を表示する (新規行なら新規入力)
    ''' </summary>
    Private Sub EditDataContent(index As Integer)
        Dim row = dgvData.GetBindingDataRow_Lgt(index)

        m_NextContentType = GetType(IndividualInputForm)
        ' The row's rowid is passed as a boxed Long. For the new row, GetBindingDataRow_Lgt gives
        ' Nothing, so Nothing is passed and the individual form opens for a new entry.
        ' QueryCloseDirty skips the discard prompt for this destination.
        Owner.ShowContent(GetType(IndividualInputForm), True, False, If(row Is Nothing, Nothing, CObj(row.Field(Of Long)("rowid"))))
    End Sub

    ''' <summary>
    ''' 個別入力から戻った時、最後に表示していた行を選択する
    ''' </summary>
    Private Sub SetSelectFromUf100(arg As IndividualInputForm.ResultArgument)
        ' Nothing happens if the individual form returned no result or no row id.
        If arg Is Nothing OrElse Not arg.RowID.HasValue Then Return

        ' BindingSource.Find returns -1 when no row has that rowid, for example after a filter
        ' hides it.
        Dim index = bsTdkd.Find("rowid", arg.RowID.Value)
        If index < 0 Then Return

        ' The current column is kept. When there is no current cell, CurrentCellAddress.X is -1,
        ' so column 0 is used.
        dgvData.CurrentCell = dgvData(Math.Max(dgvData.CurrentCellAddress.X, 0), index)
    End Sub

#End Region

#Region "登録/チェック"

    Private Sub btnStdRegist_Click(sender As Object, e As EventArgs) Handles btnStdRegist.Click

        Try

            ' The Using resources are disposed in reverse order. Focus is restored first, then
            ' edit mode, the cursor, the toolbar item and finally the panel.
            Using c = New InlineUsable(UPlayControlEnabled),
                  h = New HoldToolStripItem(DirectCast(sender, ToolStripItem)),
                  cc = New CurrentCursor(),
                  uc = New InlineUsable(UEscapeDgvEditMode),
                  uf = New InlineUsable(UEscapeDgvFocus)

                Message.ClearMessages()

                If Not ValidateData() Then
                    Return
                End If

                ' This runs after ValidateData, so an edit that was just committed already counts
                ' as a change.
                If Not GetIsDirty() Then
                    Message.SetMessage(HMessage.Invalid, HMessageInfo.Informtion, "データが変更されていないため、登録の必要はありません。")
                    Return
                End If

                If Not PjFunc.QueryMessage(MBStyle.OkCancel_Large, "変更されているデータを登録します。") Then
                    Return
                End If

                Message.SetMessage(HMessage.Infomation, HMessageInfo.Wait, "データを登録しています...")

                Dim result As CheckResult

                ' Redraw is paused only around the check and update, which may mark errors on many
                ' rows.
                Using dr As New PauseRedraw(dgvData, justInvalidate:=True)

                    result = DoCheck()

                    ' エラーが有る時は登録しない
                    If result <> CheckResult.Error OrElse FD_REGIST__SKIP_ERROR Then
                        PjData.Usr.UpdateTdkd()
                    End If

                End Using

                ' Errors and warnings get a message box. A clean registration only posts a status
                ' message.
                Select Case result
                    Case CheckResult.Error
                        Message.ShowMessageBox(HMessage.Invalid, HMessageInfo.One, $"データ内にエラーが有るため登録できません。{vbCrLf}エラーを取り除いて登録してください。")
                    Case CheckResult.Warning
                        Message.ShowMessageBox(HMessage.Invalid, HMessageInfo.Complete, "警告が有りましたが、データを登録しました。")
                    Case Else
                        Message.SetMessage(HMessage.Invalid, HMessageInfo.Complete, "データを登録しました。")
                End Select

                ' After a failed or warned check, the cell moves to the first problem cell.
                MoveCellByCheckResult(result)

            End Using

        Catch ex As Exception
            CleanupException(ex, NameOf(btnStdRegist_Click))

        End Try

    End Sub

    Private Sub btnStdCheck_Click(sender As Object, e As EventArgs) Handles btnStdCheck.Click

        Try

            Using c = New InlineUsable(UPlayControlEnabled),
                  h = New HoldToolStripItem(DirectCast(sender, ToolStripItem)),
                  cc = New CurrentCursor(),
                  uc = New InlineUsable(UEscapeDgvEditMode),
                  uf = New InlineUsable(UEscapeDgvFocus)

                Message.ClearMessages()

                If Not ValidateData() Then
                    Return
                End If

                Dim result As CheckResult

                ' The check alone runs under paused redraw. Nothing is saved.
                Using dr As New PauseRedraw(dgvData, justInvalidate:=True)
                    result = DoCheck()
                End Using

                Select Case result
                    Case CheckResult.Error
                        Message.ShowMessageBox(HMessage.Invalid, HMessageInfo.One, "データ内にエラーが有ります。")
                    Case CheckResult.Warning
                        Message.ShowMessageBox(HMessage.Invalid, HMessageInfo.Warning, "データ内に警告が有ります。")
                    Case Else
                        Message.SetMessage(HMessage.Invalid, HMessageInfo.Complete, "データにエラーはありません。")
                End Select

                MoveCellByCheckResult(result)

            End Using

        Catch ex As Exception
            CleanupException(ex, NameOf(btnStdCheck_Click))

        End Try

    End Sub

    ''' <summary>
    ''' 全データをチェックし、結果を行のエラーに設定する
    ''' </summary>
    Private Function DoCheck() As CheckResult
        ' Both checks always run, so rows are marked with warnings even when errors exist. The
        ' result is the most serious kind found: any error wins over any warning.
        Dim errCount = TdkdChecker.CheckError()
        Dim warnCount = TdkdChecker.CheckWarning()

        If errCount > 0 Then Return CheckResult.Error
        If warnCount > 0 Then Return CheckResult.Warning
        Return CheckResult.Success
    End Function

    ''' <summary>
    ''' 最初のエラー (警告のみなら警告) のセルへ移動する
    ''' </summary>
    Private Sub MoveCellByCheckResult(result As CheckResult)
        ' A successful result never moves the cell.
        If result = CheckResult.Success Then Return

        Dim dv = bsTdkd.InternalDataView()
        ' Columns are visited in on-screen order and hidden columns are skipped. Together with the
        ' row loop in view order, this finds the first problem in reading order.
        Dim cols = dgvData.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToArray()
        For i = 0 To dv.Count - 1
            Dim row = dv(i).Row
            If Not row.HasErrors Then Continue For
            For Each col In cols
                Dim msg = row.GetColumnError(col.DataPropertyName)
                ' For an Error result, only messages that TipMsg classifies as errors count. For a
                ' Warning result, any non-empty message counts. For example, a row with a warning
                ' in column 1 and an error in column 3 stops at column 3 when errors exist.
                If If(result = CheckResult.Error, TipMsg.IsErrorMessage(msg), Not String.IsNullOrEmpty(msg)) Then
                    ' The view position i is used directly as the grid row index.
                    dgvData.CurrentCell = dgvData(col.Index, i)
                    Return
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' 現在のセルのエラー・警告を表示する
    ''' </summary>
    Private Sub dgvData_CurrentCellChanged(sender As Object, e As EventArgs) Handles dgvData.CurrentCellChanged
        Dim cell = dgvData.CurrentCell
        ' With no cell, or before data is bound, there is nothing to report.
        If cell Is Nothing OrElse dgvData.DataSource Is Nothing Then Return

        PjFunc.SetMessageFromDtColError(Message, dgvData.GetBindingDataRow_Lgt(cell.RowIndex), cell.OwningColumn.DataPropertyName, True)
    End Sub

#End Region

#Region "行操作"

    ''' <summary>
    ''' 新規行では新規行用のメニューを出す (Mono は RowContextMenuStripNeeded を発生させず、新規行に入ると行を加えるため、入る前に選ぶ)
    ''' </summary>
    Private Sub dgvData_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvData.MouseDown
        ' The menu is chosen from the hit-tested row before the click selects it.
        If e.Button = MouseButtons.Right Then dgvData.ContextMenuStrip = If(dgvData.IsNewRowIndex_Lgt(dgvData.HitTest(e.X, e.Y).RowIndex), mnuDataRowNew, mnuDataRow)
    End Sub

    Private Sub zpDataRowUndo_Click(sender As Object, e As EventArgs) Handles zpDataRowUndo.Click

        Try

            Using c = New InlineUsable(UPlayControlEnabled),
                  h = New HoldToolStripItem(DirectCast(sender, ToolStripItem)),
                  uc = New InlineUsable(UEscapeDgvEditMode),
                  uf = New InlineUsable(UEscapeDgvFocus)

                Message.ClearMessages()

                If Not ValidateData() Then
                    Return
                End If

                ' The selection is copied to an array because rejecting or deleting rows changes
                ' what the grid reports as selected.
                Dim rows = dgvData.GetSelectedDataRows_Lgt().ToArray()

                ' DgvLocationSaver and PauseBinding surround the row changes, so the grid stays at
                ' its place while bsTdkd is paused.
                Using dr As New PauseRedraw(dgvData, justInvalidate:=True),
                      pd As New DgvLocationSaver(dgvData, escapeDgvEditMode:=False),
                      pb As New PauseBinding(bsTdkd)

                    For Each row In rows
                        ' Errors are cleared first so check marks disappear along with the edits.
                        ' RejectChanges removes rows that were only added and restores the others
                        ' to their original values.
                        row.ClearErrors()
                        row.RejectChanges()
                    Next

                End Using

                Message.SetMessage(HMessage.Invalid, HMessageInfo.Complete, "選択行の変更を取り消しました。")

            End Using

        Catch ex As Exception
            CleanupException(ex, NameOf(zpDataRowUndo_Click))

        End Try

    End Sub

    Private Sub zpDataRowDelete_Click(sender As Object, e As EventArgs) Handles zpDataRowDelete.Click

        Try

            Using c = New InlineUsable(UPlayControlEnabled),
                  h = New HoldToolStripItem(DirectCast(sender, ToolStripItem)),
                  uc = New InlineUsable(UEscapeDgvEditMode),
                  uf = New InlineUsable(UEscapeDgvFocus)

                Message.ClearMessages()

                If Not ValidateData() Then
                    Return
                End If

                Dim rows = dgvData.GetSelectedDataRows_Lgt().ToArray()

                ' The count uses the n0 format, which groups digits, for example 1,234.
                If Not PjFunc.QueryMessage(MBStyle.YesCancel_Middle, $"選択行({rows.Length:n0}件)を削除します。") Then
                    Return
                End If

                Using dr As New PauseRedraw(dgvData, justInvalidate:=True),
                      pd As New DgvLocationSaver(dgvData, escapeDgvEditMode:=False),
                      pb As New PauseBinding(bsTdkd)

                    For Each row In rows
                        ' An added row is removed at once. Other rows are marked Deleted and stay
                        ' pending until registration.
                        row.Delete()
                    Next

                End Using

                Message.SetMessage(HMessage.Invalid, HMessageInfo.Complete, $"{rows.Length:n0}件のデータを削除しました。")

            End Using

        Catch ex As Exception
            CleanupException(ex, NameOf(zpDataRowDelete_Click))

        End Try

    End Sub

    Private Sub dgvData_CopyKeyDown(sender As Object, e As HandledEventArgs) Handles dgvData.CopyKeyDown
        ' 行が選択されていない時は、編集中の文字のコピーに任せる
        e.Handled = dgvData.SelectedRowCount_Lgt > 0
        If e.Handled Then zpDataRowCopy_Click(zpDataRowCopy, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' 選択行をクリップボードにコピーする (タブ区切りテキストと CSV)
    ''' </summary>
    Private Sub CopyRows(item As ToolStripItem)
        Using h = New HoldToolStripItem(item)

            Message.ClearMessages()

            If Not ValidateData() Then
                Return
            End If

            ' Unlike MoveCellByCheckResult, this takes every column, hidden ones included, in
            ' collection order, and reads values by DataPropertyName.
            Dim cols = dgvData.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.DataPropertyName).ToArray()
            ' Each selected row becomes an array of strings. A DBNull value becomes an empty
            ' string.
            Dim lines = dgvData.GetSelectedDataRows_Lgt().Select(Function(r) cols.Select(Function(n) r(n).ToString()).ToArray()).ToArray()
            If lines.Length = 0 Then
                Return
            End If

            ' With True, the data stays on the clipboard after the application exits.
            Clipboard.SetDataObject(ClipbrdFunc.ToData(lines), True)

            Message.SetMessage(HMessage.Invalid, HMessageInfo.Complete, $"{lines.Length:n0}件のデータをコピーしました。")

        End Using
    End Sub

    Private Sub MoveFirst(focusGrid As Boolean)
        MoveToRow(0, focusGrid)
    End Sub

    ''' <summary>
    ''' 最終のデータ行 (データが無ければ新規行) へ移動する
    ''' </summary>
    Private Sub MoveLast(focusGrid As Boolean)
        ' Worked examples: with NewRowIndex 5, row 4 is chosen. With NewRowIndex 0, meaning no
        ' data rows, the new row is chosen through RowCount - 1 = 0. With no new row, NewRowIndex
        ' is -1 and the last row is chosen.
        MoveToRow(If(dgvData.NewRowIndex > 0, dgvData.NewRowIndex - 1, dgvData.RowCount - 1), focusGrid)
    End Sub

    Private Sub MoveToRow(index As Integer, focusGrid As Boolean)
        ' Out-of-range indexes, including -1 on an empty grid, are ignored.
        If index < 0 OrElse index >= dgvData.RowCount Then Return

        dgvData.CurrentCell = dgvData(Math.Max(dgvData.CurrentCellAddress.X, 0), index)
        If focusGrid Then dgvData.Focus()
    End Sub

#End Region

#Region "共通"

    ''' <summary>
    ''' The members are only compared for equality, never by order.
    ''' </summary>
    Private Enum CheckResult
        Success
        Warning
        [Error]
    End Enum

    ''' <summary>
    ''' 編集中のセルと行を確定する (未入力の新規行は確定しない)
    ''' </summary>
    ''' <returns>確定できなかった場合 False</returns>
    Friend Function ValidateData() As Boolean
        ' If the cell edit is rejected, for example by failed cell validation, nothing else is
        ' committed.
        If Not dgvData.EndEdit() Then Return False
        dgvData.RemoveBlankNewRow()

        ' The binding source is committed only when the current row is not the new row. This keeps
        ' an empty new row from being added as data.
        If Not dgvData.IsNewRowIndex_Lgt(dgvData.CurrentCellAddress.Y) Then
            bsTdkd.EndEdit()
        End If
        Return True
    End Function

    ''' <summary>
    ''' Whether the grid is showing a subset of the rows.
    ''' </summary>
    Private ReadOnly Property IsFiltered As Boolean
        Get
            ' A non-empty RowFilter on the underlying view means the grid is showing a subset.
            Return Not String.IsNullOrEmpty(bsTdkd.InternalDataView().RowFilter)
        End Get
    End Property

    ''' <summary>
    ''' 列幅を内容に合わせて広げる (m_MaxColumnWidth まで)
    ''' </summary>
    ''' <param name="allRows">True なら全行、False なら表示中の行で測る</param>
    Private Sub AutoResizeColumns(allRows As Boolean)
        Dim mode = If(allRows, DataGridViewAutoSizeColumnMode.AllCells, DataGridViewAutoSizeColumnMode.DisplayedCells)
        For Each col As DataGridViewColumn In dgvData.Columns
            ' Columns only grow, up to m_MaxColumnWidth. For example, with a preferred width of
            ' 320, a cap of 250 and a current width of 100, the column becomes 250. A column
            ' already at 300 stays at 300.
            Dim w = Math.Min(col.GetPreferredWidth(mode, True), m_MaxColumnWidth)
            If w > col.Width Then col.Width = w
        Next
    End Sub

    Private Sub CleanupException(ex As Exception, title As String)
        ' The error is written to the log before the box is shown, so it is recorded even while
        ' the box is still open.
        My.Application.WriteErrorLog(ex, title)
        Message.ShowExceptionMessageBox(ex)
    End Sub

#End Region

End Class
