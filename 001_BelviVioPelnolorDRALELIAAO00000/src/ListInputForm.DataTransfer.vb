' Handles the list input form's toolbar and context-menu commands: undoing all unsaved changes,
' appending rows from the clipboard, importing and exporting data files, editing the current row,
' moving to the first or last row, and copying rows. The handlers share the bound table _tdkdTable
' and its binding source bsTdkd, and most follow the same order: open Using scopes, clear old
' messages, pass ValidateData, run guard checks with early returns, then show a wait message, do
' the work and report the outcome. Import and export call ClearErrors before DoCheck, and the
' CheckResult that DoCheck returns decides both the message shown and the cell selected through
' MoveCellByCheckResult. Exceptions that escape a handler go to CleanupException.
Imports BelviVio.Pelnolor.Libs

Partial Public Class ListInputForm
    Inherits Controls.UserForm
    Implements ITabSelector

#Region "画面固有の制御"

#End Region

#Region "フィールド"

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' ユーザの実績データのデータソース
    ''' </summary>
    Private WithEvents bsTdkd As BindingSource

#End Region

#Region "イベントハンドラ"

#Region "データ全体に関する操作"

    ''' <summary>
    ''' Discards every unsaved change in _tdkdTable, but only after validation passes, the data is
    ''' dirty and the user confirms.
    ''' </summary>
    Private Sub btnStdUndo_Click(sender As Object, e As EventArgs) Handles btnStdUndo.Click

        Try

            ' Using disposes these objects in reverse order when the block exits, and an early
            ' Return counts as an exit, so each guard below still runs the disposal.
            Using c = New InlineUsable(UPlayControlEnabled),
                  h = New HoldToolStripItem(DirectCast(sender, ToolStripItem)),
                  cc = New CurrentCursor(),
                  uc = New InlineUsable(UEscapeDgvEditMode),
                  uf = New InlineUsable(UEscapeDgvFocus)

                ' Removes status text left by the previous command so it cannot be read as this
                ' command's result.
                Message.ClearMessages()

                ' 画面(ユーザー定義チェック)
                If Not ValidateData() Then
                    Return
                End If

                ' 未保存があるかチェック
                If Not GetIsDirty() Then
                    ' With nothing unsaved, the handler returns without showing any message.
                    Return
                End If

                ' 警告メッセージ
                If Not PjFunc.QueryMessage(MBStyle.YesCancel_Middle, "データ全体の変更を取り消します。") Then
                    Return
                End If

                ' 「データの変更を取り消しています...」
                Message.SetMessage(HMessage.Infomation, HMessageInfo.Wait, "データの変更を取り消しています...")

                ' This inner Using block closes before the completion message is set, so redraw
                ' and binding are restored first.
                Using dr As New PauseRedraw(dgvData, justInvalidate:=True),
                      pd As New DgvLocationSaver(dgvData, escapeDgvEditMode:=False),
                      pb As New PauseBinding(bsTdkd)     ' 開放時に同期的にセル更新されるのを防ぐ

                    ' Row error marks from earlier checks are removed along with the value
                    ' rollback, so no stale errors stay on the reverted rows.
                    Call DsFunc.ClearErrors(_tdkdTable)

                    ' ADO.NET RejectChanges removes Added rows, restores Deleted rows and puts
                    ' Modified rows back to their original values.
                    _tdkdTable.RejectChanges()

                End Using

                ' 「データの変更を取り消しました。」
                Message.SetMessage(HMessage.Invalid, HMessageInfo.Complete, "データの変更を取り消しました。")

            End Using

        Catch ex As Exception
            CleanupException(ex, NameOf(btnStdUndo_Click))

        End Try

    End Sub

    ''' <summary>
    ''' Serves both the toolbar paste button and the new-row paste menu item, and always appends the
    ''' clipboard rows as new rows.
    ''' </summary>
    Private Sub btnStdPaste_Click(sender As Object, e As EventArgs) Handles btnStdPaste.Click, zpDataRowNewPaste.Click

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

                ' フィルタ中は追加できない -> ダメならDo nothing
                If IsFiltered Then

                    Message.SetMessage(HMessage.Invalid, HMessageInfo.One, "検索フィルタ中は追加できません")

                    Return
                End If

                ' クリップボード取得
                Dim unacceptable As String = ""
                ' unacceptable starts as "", so it is Nothing only if CanPaste sets it that way.
                ' That case means an empty clipboard; any other value is shown inside brackets as
                ' the unsupported format.
                If Not CanPaste(unacceptable) Then
                    If unacceptable Is Nothing Then
                        ' 「クリップボードが空です。」
                        Message.ShowMessageBox(HMessage.Invalid, HMessageInfo.Informtion, "クリップボードが空です。")
                    Else
                        ' 「現在のクリップボード内のデータ形式には対応していません。」
                        Message.ShowMessageBox(HMessage.Invalid, HMessageInfo.Informtion, $"現在のクリップボード内のデータ形式には対応していません。{vbCrLf} [{unacceptable}]")
                    End If

                    Return
                End If

                ' 警告メッセージ
                If Not PjFunc.QueryMessage(MBStyle.OkCancel_Large, "データを追加貼り付けします。") Then
                    Return
                End If

                ' 「データを追加貼り付け中です...」
                Message.SetMessage(HMessage.Infomation, HMessageInfo.Wait, "データを追加貼り付け中です...")

                ' Paste failures are written row by row to this log writer, and
                ' CreatePasteErrTitle is passed as a delegate for the log title.
                Using ew = New ErrorLogWriter(PjPath.GetPasteErrorLogPath(), AddressOf CreatePasteErrTitle)

                    Try

                        ' Stays 0 if DoPaste throws MaxTdkdDataException before it returns.
                        Dim succCount As Integer = 0

                        ' データ追加貼り付け

                        Using dr As New PauseRedraw(dgvData, justInvalidate:=True),
                              rr As New InlineUsable(UPlayAutoResizeColumns),
                              lr As New InlineUsable(UPlayMoveLast),
                              pb As New PauseBinding(bsTdkd)

                            ' Leaving this block restores redraw, binding, column sizing and the
                            ' move to the last row before any message is shown, including when the
                            ' call throws.
                            succCount = DoPaste(ew)
                        End Using

                        ' ErrorCount is read only after DoPaste has finished writing to the log.
                        Dim errCount = ew.ErrorCount

                        If errCount = 0 Then

                            ' 「{0:n0}件のデータを追加貼り付けました。」
                            Message.SetMessage(HMessage.Invalid, HMessageInfo.Complete,
                                    $"{succCount:n0}件のデータを追加貼り付けました。")

                        Else

                            ' The :n0 format adds digit grouping. For example, succCount 1234 and
                            ' errCount 3 give 貼り付け成功：1,234件 and 貼り付け失敗：3件.
                            Dim msg As String = $"全てのデータを貼り付けることができませんでした。{vbCrLf}" &
                                                $"失敗データについてはログを参照してください。{vbCrLf}" &
                                                $" 貼り付け成功：{succCount:n0}件{vbCrLf}" &
                                                $" 貼り付け失敗：{errCount:n0}件"
                            Message.ShowMessageBox(HMessage.Invalid, HMessageInfo.One, msg)

                            ' ログを開く
                            ShellFunc.OpenWithAssociate(ew.CloseAndReturnPath())

                        End If

                    Catch ex As MaxTdkdDataException
                        ' When the row limit is reached, only the exception text is shown, with no
                        ' success count, and the log is still opened.
                        Message.ShowMessageBox(HMessage.Invalid, HMessageInfo.One, ex.Message)

                        ' ログを開く
                        ShellFunc.OpenWithAssociate(ew.CloseAndReturnPath())

                    End Try

                End Using

            End Using

        Catch ex As Exception
            CleanupException(ex, NameOf(btnStdPaste_Click))

        End Try

    End Sub

    Private Sub btnStdImportFile_Click(sender As Object, e As EventArgs) Handles btnStdImportFile.Click

        Try

            ' These are declared outside the Using blocks so the later Select Case can read them
            ' after the import scopes close.
            Dim result = CheckResult.Success
            Dim succCount = 0
            Dim errCount = 0
            Dim errorLogPath As String = ""

            Using c = New InlineUsable(UPlayControlEnabled),
                  h = New HoldToolStripItem(DirectCast(sender, ToolStripItem)),
                  uc = New InlineUsable(UEscapeDgvEditMode),
                  uf = New InlineUsable(UEscapeDgvFocus)

                Message.ClearMessages()

                ' 画面(ユーザー定義チェック)
                If Not ValidateData() Then
                    Return
                End If

                ' フィルタ中は取込できない -> ダメならDo nothing
                If IsFiltered Then

                    Message.SetMessage(HMessage.Invalid, HMessageInfo.One, "検索フィルタ中は取込できません")

                    Return
                End If

                Dim isClear As Boolean = False
                Dim importPath As String = ""

                ' 読込ファイル選択
                Using cc = New CurrentCursor()
                    ' If the dialog is cancelled, the handler returns with the table untouched.
                    Using fm = New FileImportDialog()

                        If fm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                            Return
                        End If

                        ' The dialog's ClearData choice decides whether existing rows are deleted
                        ' before the import.
                        isClear = fm.ClearData
                        importPath = fm.TdkdDataPath
                    End Using
                End Using

                ' 「取り込みを行っています」
                Message.SetMessage(HMessage.Infomation, HMessageInfo.Wait, "データを取り込んでいます...")

                Using cc = New CurrentCursor()

                    Using dr As New PauseRedraw(dgvData, justInvalidate:=True),
                          rr As New InlineUsable(UPlayAutoResizeColumns),
                          lr As New InlineUsable(UPlayMoveLast),
                          pb As New PauseBinding(bsTdkd)

                        ' エラーを消す
                        Call DsFunc.ClearErrors(_tdkdTable)

                        'すべてのデータを初期化する
                        If isClear Then
                            ' Runs before the import inside the same binding pause, so the
                            ' imported rows replace the grid contents instead of being appended.
                            Call DeleteAllRows()
                        End If

                        ' データ取込
                        Using ew As New ErrorLogWriter(PjPath.GetImportErrorLogPath(),
                                                       AddressOf CreateImportErrTitle)

                            ' Import and export both take their file format object from
                            ' PjData.GetTdkdDataFormat_Current.
                            Dim fr = PjData.GetTdkdDataFormat_Current()

                            Try

                                ' Import returns the number of rows brought in and writes each
                                ' failed row to ew.
                                succCount = fr.Import(importPath, ew)
                                errCount = ew.ErrorCount

                                If errCount > 0 Then
                                    errorLogPath = ew.Path
                                End If

                            Catch ex As MaxTdkdDataException
                                ' -1 marks the row limit and keeps it apart from a positive
                                ' failure count. The Case Is < 0 branch below picks it up.
                                errCount = -1
                                ' The log path is saved here because the writer is disposed before
                                ' the log is opened further down.
                                errorLogPath = ew.Path
                            End Try

                        End Using

                        ' １行に戻す
                        PjData.Usr.SetPrevRowID(Nothing)

                        ' DoCheck runs even after a failed import, so its result is available for
                        ' the final cell move.
                        result = DoCheck() ' Bindingのタイミングにかかわらず、データソースのチェックは走る

                        ' UpdateTdkd runs only when every row was imported and the check found no
                        ' error. The messages below say the data is "not yet registered" in the
                        ' other cases.
                        If errCount = 0 Then
                            If result <> CheckResult.Error Then
                                ' 識別No更新
                                PjData.Usr.UpdateTdkd()
                            End If
                        End If

                    End Using

                End Using

                ' Trace: errCount -1 shows the row-limit box, 0 branches on the check result, and
                ' any positive count shows the success and failure summary and opens the log.
                Select Case errCount

                    Case Is < 0

                        Dim msg As String = $"最大行数({PjConsts.MaxTdkdDataCount}行)に到達したため取り込みを中断しました。{vbCrLf}" &
                                            $"これ以上取り込むことはできません。{vbCrLf}{vbCrLf}" &
                                            $"(取り込みを中断したため、まだ登録されていません)"
                        Message.ShowMessageBox(HMessage.Invalid, HMessageInfo.One, msg)

                        ShellFunc.OpenWithAssociate(errorLogPath)

                    Case 0 ' 成功(way1)

                        ' Error and Warning results get a message box. Success gets only a
                        ' status-line message.
                        Select Case result

                            Case CheckResult.Error ' Validateでエラーがあった時は、エラーがあることが目立つメッセージに設定

                                Dim msg As String = $"{succCount:n0}件のデータを取り込みましたがエラーが有るため{vbCrLf}" &
                                                    $"まだ登録されていません。{vbCrLf}" &
                                                    $"エラーを取り除いて登録してください。"

                                Message.ShowMessageBox(HMessage.Invalid, HMessageInfo.One, msg)

                            Case CheckResult.Warning ' 全てのデータの取込しました。
                                Dim msg As String = $"{succCount:n0}件のデータの取り込みました。{vbCrLf}" &
                                                    $"(データ内に警告が有ります)"

                                Message.ShowMessageBox(HMessage.Invalid, HMessageInfo.Complete, msg)

                            Case CheckResult.Success

                                Dim msg As String = $"{succCount:n0}件のデータの取り込みました。"

                                Message.SetMessage(HMessage.Invalid, HMessageInfo.Complete, msg)

                            Case Else
                                ' Do Nothing

                        End Select

                    Case Else ' 失敗(way2)
                        Dim msg As String = $"全てのデータを取り込むことができませんでした。{vbCrLf}" &
                                            $"失敗データについてはログを参照してください。{vbCrLf}" &
                                            $" 取り込み成功：{succCount:n0}件{vbCrLf}" &
                                            $" 取り込み失敗：{errCount:n0}件{vbCrLf}{vbCrLf}" &
                                            $"(取り込み失敗があったため、まだ登録されていません)"

                        Message.ShowMessageBox(HMessage.Invalid, HMessageInfo.One, msg)

                        ShellFunc.OpenWithAssociate(errorLogPath)

                End Select

                ' Runs after every errCount branch, so the selected cell follows the check result
                ' even after a failed import.
                MoveCellByCheckResult(result)

            End Using

        Catch ex As Exception
            CleanupException(ex, NameOf(btnStdImportFile_Click))

        End Try

    End Sub

    ''' <summary>
    ''' Writes the data file and report only when no changes are pending and the check finds no
    ''' error. On success it clears the table.
    ''' </summary>
    Private Sub btnStdExportFile_Click(sender As Object, e As EventArgs) Handles btnStdExportFile.Click

        Try

            Dim exportPath As String

            Using c = New InlineUsable(UPlayControlEnabled),
                  h = New HoldToolStripItem(DirectCast(sender, ToolStripItem)),
                  uc = New InlineUsable(UEscapeDgvEditMode),
                  uf = New InlineUsable(UEscapeDgvFocus)

                Message.ClearMessages()

                ' 画面(ユーザー定義チェック)
                If Not ValidateData() Then
                    Return
                End If

                ' 登録されていないデータがあったら処理しない
                If DsFunc.GetHasChanges(_tdkdTable) Then
                    Message.SetMessage(HMessage.Invalid, HMessageInfo.Informtion, "データの登録が完了していないため、ファイル出力することはできません。")
                    Return
                End If

                Dim theTdkdHeader As TdkdHeaderInfo
                Dim theTdkdSummary As TdkdSummary
                Dim reportPath As String

                ' The dialog's path, header, summary and report path are copied into locals before
                ' the dialog is disposed.
                Using cc = New CurrentCursor(),
                      ff = New FileOutputForm()

                    If ff.ShowDialog(Me) <> DialogResult.OK Then
                        Return
                    End If

                    exportPath = ff.TdkdDataPath
                    theTdkdHeader = ff.TdkdHeader
                    theTdkdSummary = ff.TdkdSummary
                    reportPath = ff.ReportPath

                End Using

                ' 「保存処理を行っています」
                Message.SetMessage(HMessage.Infomation, HMessageInfo.Wait, "データを出力しています...")

                Using cc = New CurrentCursor(),
                      dr As New PauseRedraw(dgvData, justInvalidate:=True)

                    ' エラーを消す
                    Call DsFunc.ClearErrors(_tdkdTable)

                    Dim result = DoCheck() ' Bindingのタイミングにかかわらず、データソースのチェックは走る

                    Select Case result

                        Case CheckResult.Error

                            ' On an error the export stops, the selection moves to the error, and
                            ' Exit Sub disposes the scopes without opening Explorer.
                            Message.ShowMessageBox(HMessage.Invalid, HMessageInfo.One, "データ内にエラーが有るため出力できません")
                            MoveCellByCheckResult(result)
                            Exit Sub

                        Case Else

                            ' ファイル出力

                            Dim fr = PjData.GetTdkdDataFormat_Current()

                            ' Order matters: data file, then report, then the ident number
                            ' increment. If an earlier step throws, the later steps are skipped
                            ' and CleanupException handles the exception.
                            fr.Export(exportPath, theTdkdHeader)

                            ReportTdkd.Execute(theTdkdHeader, theTdkdSummary, PjPath.GetReportTemplatePath(), reportPath)

                            ' 識別No更新
                            PjData.Usr.IncrementIdentNo()

                            Dim succCount As Integer

                            Using rr As New InlineUsable(UPlayAutoResizeColumns),
                                  pd As New DgvLocationSaver(dgvData, False),
                                  pb As New PauseBinding(bsTdkd)     ' 開放時に同期的にセル更新されるのを防ぐ

                                ' After a successful output the grid rows are deleted and
                                ' UpdateTdkd runs, all inside the paused binding.
                                DeleteAllRows()

                                succCount = PjData.Usr.UpdateTdkd()

                            End Using

                            ' Import also calls SetPrevRowID(Nothing) after loading.
                            PjData.Usr.SetPrevRowID(Nothing)

                            Select Case result

                                ' A warning result gets a box and a move to the warned cell. Any
                                ' other result only gets a status message.
                                Case CheckResult.Warning

                                    Message.ShowMessageBox(
                                        HMessage.Invalid, HMessageInfo.Complete,
                                        "警告が有りましたが、データを出力しました。")

                                    MoveCellByCheckResult(result)

                                Case Else

                                    Message.SetMessage(
                                        HMessage.Invalid, HMessageInfo.Complete,
                                        "データを出力しました。")

                            End Select

                    End Select

                End Using

            End Using

            ' Reached only when the export finished, so Explorer opens the exported path.
            ShellFunc.OpenWithExplorer(exportPath)

        Catch ex As Exception
            CleanupException(ex, NameOf(btnStdExportFile_Click))

        End Try

    End Sub

#End Region

#Region "行操作/検索"

    ''' <summary>
    ''' Three toolbar and menu items share this handler. The row index comes from the current cell.
    ''' </summary>
    Private Sub btnStdEdit_Click(sender As Object, e As EventArgs) Handles btnStdEdit.Click, zpDataRowEdit.Click, zpDataRowNewEdit.Click

        Try

            Using h = New HoldToolStripItem(DirectCast(sender, ToolStripItem))

                Message.ClearMessages()
                ' Read before ValidateData. It is -1 when there is no current cell, which is why
                ' the edit below is guarded.
                Dim index = dgvData.CurrentCellAddress.Y

                ' 画面(ユーザー定義チェック)
                If Not (ValidateData()) Then
                    Exit Sub
                End If

                If index >= 0 Then
                    EditDataContent(index)
                End If
            End Using

        Catch ex As Exception
            CleanupException(ex, "btnStdRowEdit_Click")

        End Try

    End Sub

    Private Sub btnStdMoveFirst_Click(sender As Object, e As EventArgs) Handles btnStdMoveFirst.Click

        Call MoveFirst(True)

    End Sub

    Private Sub btnStdMoveLast_Click(sender As Object, e As EventArgs) Handles btnStdMoveLast.Click

        Call MoveLast(True)

    End Sub

    ''' <summary>
    ''' Decides whether the row context menu may open and enables each item from the current
    ''' selection.
    ''' </summary>
    Private Sub mnuDataRow_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mnuDataRow.Opening

        Dim mnu = DirectCast(sender, ContextMenuStrip)
        Dim DgData = dgvData

        ' マウス位置が行ヘッダー or 上端ヘッダー以外の時は無効
        Dim pt = DgData.PointToClient(Control.MousePosition)
        ' MousePosition is in screen coordinates, so it is converted to grid client coordinates
        ' before HitTest.
        Dim ht = DgData.HitTest(pt.X, pt.Y)
        If ht.Type <> DataGridViewHitTestType.RowHeader AndAlso
           ht.Type <> DataGridViewHitTestType.TopLeftHeader Then

            ' Right-clicks outside the row header or the top-left header cancel the menu.
            e.Cancel = True
            Exit Sub
        End If

        ' 変更中に右クリックされたら無視
        If Not ValidateData() OrElse (DgData.UndoCellEdit OrElse DgData.UndoRowEdit) Then
            e.Cancel = True
            Exit Sub
        End If

        ' 無駄だと思うけど、あえてData選択してない時にフォーカス移動
        If Not DgData.ContainsFocus Then
            DgData.Focus()
            DgData.Select()
        End If

        Dim enabledRow As Boolean = DgData.Enabled AndAlso Not DgData.ReadOnly

        Dim selRowCount = DgData.SelectedRowCount_Lgt
        ' True only when exactly one row is selected and it is not the new-row placeholder. For
        ' example, selecting two rows gives selRowCount 2, so the edit item is disabled.
        Dim multipleSelected As Boolean =
            (selRowCount = 1 AndAlso Not DgData.IsSelectedRow_Lgt(DgData.NewRowIndex))

        Dim appendRowSelected As Boolean =
            (selRowCount = 1 AndAlso DgData.IsSelectedRow_Lgt(DgData.NewRowIndex))

        ' True when any selected data row is Added, Modified or Deleted, meaning its state is not
        ' Unchanged.
        Dim undoable As Boolean = DgData.GetSelectedDataRows_Lgt().Any(Function(dr) dr.RowState <> DataRowState.Unchanged)

        ' Copy depends only on the new-row placeholder not being the selection. The other items
        ' also need the grid enabled and writable.
        zpDataRowCopy.Enabled = Not appendRowSelected
        zpDataRowUndo.Enabled = enabledRow AndAlso undoable AndAlso Not appendRowSelected
        zpDataRowEdit.Enabled = enabledRow AndAlso multipleSelected
        zpDataRowDelete.Enabled = enabledRow AndAlso Not appendRowSelected

    End Sub

    ''' <summary>
    ''' Passes the clicked item to CopyRows, and failures go to CleanupException.
    ''' </summary>
    Private Sub zpDataRowCopy_Click(sender As Object, e As EventArgs) Handles zpDataRowCopy.Click

        Try
            CopyRows(DirectCast(sender, ToolStripItem))

        Catch ex As Exception
            CleanupException(ex, NameOf(zpDataRowCopy_Click))

        End Try

    End Sub

#End Region

#End Region

End Class
