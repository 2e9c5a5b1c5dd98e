' Filters the grid's validation events so they fire only when a cell or row can have changed, and
' sends Tab, Enter and Ctrl+C through one key handler ahead of the base handling. It also keeps
' row-header selection intact across mouse clicks, drags and Shift+arrow moves. Three private
' DataGridView fields are looked up once by reflection, and each is Nothing where the runtime
' lacks it, so every runtime-specific branch checks its field first. When the DataSource is a
' BindingSource, OnDataSourceChanged tracks it and ItemAdded notifications post one deferred
' RepairBoundRows pass. That pass deletes blank added rows and rebinds if the grid and the view
' disagree on the row count. m_NeedCellValidate and m_NeedRowValidate tie each Validating override
' to its matching Validated override.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports BelviVio.Pelnolor.Libs.Controls

Namespace Controls

    ''' <summary>プロジェクト拡張 DataGridView</summary>
    <Description("プロジェクト拡張 DataGridView")> _
    Public Class DataGridViewPx
        Inherits DataGridViewEx
        Implements IGetIconSize

#Region "イベント"

        ''' <summary>コピーキーが押された時に発生するイベント</summary>
        <Description("コピーキーが押された時の処理を記述します。")> _
        <Category("Custom")> _
        Public Event CopyKeyDown As HandledEventHandler

        ''' <summary>ヘッダー セル（左上隅）がクリックされた時に発生するイベントです。</summary>
        <Description("左上隅にあるヘッダー セルがクリックされた時の処理を記述します。")> _
        <Category("Custom")> _
        Public Event TopLeftHeaderCellMouseDown As EventHandler(Of DataGridViewCellMouseEventArgs)

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' Backing store for IconSize, which implements IGetIconSize.IconSize; no other member of
        ''' this class reads or writes it.
        ''' </summary>
        Private m_IconSize As Size

        ''' <summary>アイコンのサイズ</summary>
        Protected Property IconSize As Size Implements IGetIconSize.IconSize
            Get
                Return m_IconSize
            End Get
            Set(value As Size)
                m_IconSize = value
            End Set
        End Property

#End Region

#Region "内部フィールド"

        ' ＜Mono のバインド新規行対策＞ (.NET にはこのフィールドは無く、対策は働かない)
        Private Shared ReadOnly s_NewRowEditingField As Reflection.FieldInfo =
            GetType(DataGridView).GetField("new_row_editing", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ''' <summary>
        ''' Read and cleared only in SetCurrentCellAddressCore, and only when s_NewRowEditingField
        ''' also resolved, to drop a current cell whose row or column index now lies outside the
        ''' grid.
        ''' </summary>
        Private Shared ReadOnly s_CurrentCellField As Reflection.FieldInfo =
            GetType(DataGridView).GetField("currentCell", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' Mono が行の範囲選択の起点にする行 (.NET にはこのフィールドは無い)
        Private Shared ReadOnly s_SelectedRowField As Reflection.FieldInfo =
            GetType(DataGridView).GetField("selected_row", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ''' <summary>
        ''' True only while OnUserAddedRow runs the base handler. SetCurrentCellAddressCore and
        ''' OnUserAddedRow check it so that moves into the new row caused by the grid's own AddNew
        ''' are neither refused nor reset.
        ''' </summary>
        Private m_UserAddingRow As Boolean
        ''' <summary>
        ''' Set on every left mouse press to whether the press hit a row header, and kept until the
        ''' next left press; OnMouseMove reads it to extend a drag selection.
        ''' </summary>
        Private m_RowHeaderPressed As Boolean
        ''' <summary>
        ''' Ensures that only one RepairBoundRows call is queued, however many ItemAdded
        ''' notifications arrive before it runs; RepairBoundRows clears it first.
        ''' </summary>
        Private m_RepairPosted As Boolean
        ''' <summary>
        ''' The DataSource when it is a BindingSource, captured only where the new-row field exists.
        ''' While it is Nothing, the bound new-row guards in SetCurrentCellAddressCore and
        ''' OnUserAddedRow stay inactive.
        ''' </summary>
        Private m_BindingSource As BindingSource

        ' ＜最適化系＞

        ' CellValidating イベントが発生する必要があるか
        Private m_NeedCellValidate As Boolean     ' 初期値：False

        ' RowValidated/RowValidating イベントが発生する必要があるか
        Private m_NeedRowValidate As Boolean      ' 初期値：False

#End Region

#Region "CellValidating/CellValidated"

        ''' <summary>
        ''' Reset to False before each CellValidating raise; a handler sets it to True to have the
        ''' edit rolled back with CancelEdit once the event returns.
        ''' </summary>
        <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public Property UndoCellEdit As Boolean

        ''' <summary>
        ''' Reset to False before each RowValidating raise that actually happens; a handler sets it
        ''' to True to roll back the row's edit with CancelEdit.
        ''' </summary>
        <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public Property UndoRowEdit As Boolean

        ''' <summary>
        ''' Decides whether CellValidating is worth raising. Only a cell in edit mode can hold a
        ''' pending value, so a cell that is merely being left without editing returns False.
        ''' </summary>
        Protected Function NeedCellValidate(rowIndex As Integer, columnIndex As Integer) As Boolean
            ' 基本的に、編集中のセルのみ「値が変わる可能性」があります。
            Dim cell = Me(columnIndex, rowIndex)
            If Not cell.IsInEditMode Then
                Return False
            End If

            ' Value プロパティは変わる場合があります。
            Return True
        End Function

        ''' <summary>
        ''' Validation requests for any cell other than the current one are dropped without raising
        ''' the event, and m_NeedCellValidate then keeps its earlier value. For example, validating
        ''' (column 2, row 5) is processed only when CurrentCellAddress is (2, 5).
        ''' </summary>
        Protected Overrides Sub OnCellValidating(e As DataGridViewCellValidatingEventArgs)
            'デフォルト
            UndoCellEdit = False

            Dim pt = Me.CurrentCellAddress

            ' 現在のセルに対する検証のみ処理する
            If e.ColumnIndex = pt.X AndAlso e.RowIndex = pt.Y Then
                ' 現在の編集セルの場合、値が変わる可能性があるかどうかを調べる。
                m_NeedCellValidate = Me.NeedCellValidate(e.RowIndex, e.ColumnIndex)

                ' 値が変わる可能性がない場合、イベントは発生させない
                If Not m_NeedCellValidate Then Return

                ' Raises CellValidating for handlers, which may set e.Cancel or UndoCellEdit.
                MyBase.OnCellValidating(e)

                If Me.UndoCellEdit Then
                    ' Restores the cell's value from before the edit; the Boolean result is not
                    ' used.
                    Dim result = Me.CancelEdit()
                End If
            End If
        End Sub

        Protected Overrides Sub OnCellValidated(e As DataGridViewCellEventArgs)
            ' Raises CellValidated only when the matching CellValidating was raised, then clears
            ' the flag so a later Validated without a Validating stays silent.
            If Me.m_NeedCellValidate Then
                MyBase.OnCellValidated(e)
                m_NeedCellValidate = False
            End If
        End Sub

        Protected Overrides Sub OnCellValueChanged(e As DataGridViewCellEventArgs)
            MyBase.OnCellValueChanged(e)

            ' ここで記録することにより
            ' これに対応する RowValidating イベントが発生する必要があるかを知ることができます。
            Me.m_NeedRowValidate = True
        End Sub

#End Region

#Region "RowValidating/RowValidated"

        Protected Overrides Sub OnRowValidating(e As DataGridViewCellCancelEventArgs)
            ' If no value changed since the last RowValidated, both row events are suppressed;
            ' moving across rows without editing raises neither.
            If Not Me.m_NeedRowValidate Then
                Return
            End If

            'デフォルト
            UndoRowEdit = False

            ' UndoRowEdit is reset only on this path, so its value is meaningful only after a
            ' RowValidating that was actually raised.
            MyBase.OnRowValidating(e)

            ' 編集データの入力が完了していない場合、編集を戻す
            If Me.UndoRowEdit Then
                Dim result = Me.CancelEdit()
            End If
        End Sub

        Protected Overrides Sub OnRowValidated(e As DataGridViewCellEventArgs)
            If Me.m_NeedRowValidate Then
                MyBase.OnRowValidated(e)
                ' Clearing here ends the pair; the next row starts unarmed until a value changes
                ' again.
                m_NeedRowValidate = False
            End If
        End Sub

#End Region

#Region "ProcessDialogKey() / ProcessDataGridViewKey(KeyEventArgs)"

        ''' <summary>
        ''' Order matters: the project's own keys are handled first, then a key the editing control
        ''' wants is returned unhandled (False) so it reaches that control, and only the remaining
        ''' keys go to the base.
        ''' </summary>
        <DebuggerStepThrough()> _
        Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean

            If ProcessKey(keyData) Then Return True

            ' Mono は編集コントロールに問わずにキーを処理するため、編集コントロールが使うキーはここで渡す
            Dim ec = TryCast(Me.EditingControl, IDataGridViewEditingControl)
            ' The False argument tells the editing control the grid itself does not claim the key.
            If ec IsNot Nothing AndAlso ec.EditingControlWantsInputKey(keyData, False) Then Return False

            Return MyBase.ProcessDialogKey(keyData)
        End Function

        <DebuggerStepThrough()> _
        Protected Overrides Function ProcessDataGridViewKey(e As KeyEventArgs) As Boolean

            If ProcessKey(e.KeyData) Then Return True

            ' Mono は Shift+上下キーで行を選び足さない (行ヘッダー選択でもセルを選び、このグリッドはそれを無視する) ため、選ばれた行からなら起点の行から移った行までを選ぶ
            Dim extendRows = s_SelectedRowField IsNot Nothing AndAlso e.Shift AndAlso (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down) AndAlso Me.IsSelectedRow_Lgt(Me.CurrentCellAddress.Y)
            ' extendRows is computed before the base call because the base moves the current cell;
            ' SelectRowsFromAnchor then uses the new row. Example: row 3 selected, anchor 3,
            ' Shift+Down moves to row 4, and rows 3–4 end up selected.
            Dim ret = MyBase.ProcessDataGridViewKey(e)
            If extendRows Then SelectRowsFromAnchor(Me.CurrentCellAddress.Y)
            Return ret
        End Function

        ''' <summary>Mono は修飾キー付きの上下キーを編集コントロールへ渡すため、.NET と同じく、Shift+上下は編集コントロールが求めなければグリッドで処理する。</summary>
        Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
            ' For a key-down message, WParam carries the virtual-key code without modifiers, so
            ' the current modifier state is ORed in. Only exactly Shift+Up or Shift+Down matches;
            ' Ctrl+Shift+Up does not.
            Dim keyData = CType(m.WParam.ToInt32(), Keys) Or Control.ModifierKeys
            Dim ec = TryCast(Me.EditingControl, IDataGridViewEditingControl)
            ' &H100 is WM_KEYDOWN. True means the grid would take the key, and the grid handles it
            ' only if the editing control still declines.
            If s_SelectedRowField IsNot Nothing AndAlso m.Msg = &H100 AndAlso ec IsNot Nothing AndAlso (keyData = (Keys.Shift Or Keys.Up) OrElse keyData = (Keys.Shift Or Keys.Down)) AndAlso
               Not ec.EditingControlWantsInputKey(keyData, True) Then
                ' Going through ProcessDataGridViewKey applies the same anchor-based row extension
                ' as an unedited Shift+arrow, and its result decides whether the message is
                ' consumed.
                Return Me.ProcessDataGridViewKey(New KeyEventArgs(keyData))
            End If
            Return MyBase.ProcessKeyPreview(m)
        End Function

        ' キー入力された時の処理
        <DebuggerStepThrough()> _
        Private Function ProcessKey(keyData As Keys) As Boolean

            ' Strips modifier bits so the Select Case matches the bare key, while keyData keeps
            ' the modifiers for the checks inside each case.
            Dim keyCode = keyData And Keys.KeyCode

            Select Case keyCode
                Case Keys.Tab
                    ' ProcessTabKey moves the current cell; the ProcessTabExtend hook runs only
                    ' when that move reports success.
                    Dim ret = Me.ProcessTabKey(keyData)
                    If ret Then
                        Me.ProcessTabExtend(keyData)
                    End If
                    Return ret

                Case Keys.Enter
                    ' Return
                    If (keyData And Keys.Shift) <> Keys.None Then
                        ' Shift+Enter is consumed with no action, so it neither moves the current
                        ' cell nor reaches the base handling.
                        Return True ' 無効
                    End If

                    ' Plain Enter takes the same ProcessTabKey path as Tab, so it moves the
                    ' current cell instead of using the base Enter behaviour.
                    Dim ret = Me.ProcessTabKey(keyData)
                    If ret Then
                        Me.ProcessTabExtend(keyData)
                    End If
                    Return ret

                Case Keys.C
                    ' Requires Ctrl as the only modifier; Ctrl+Shift+C or Ctrl+Alt+C returns False
                    ' and falls through.
                    If (keyData And (Keys.Shift Or Keys.Control Or Keys.Alt)) <> Keys.Control Then
                        Return False
                    End If
                    ' While built-in clipboard copying is enabled, the key is left to the base.
                    ' CopyKeyDown is raised only when ClipboardCopyMode is Disable.
                    If Me.ClipboardCopyMode <> DataGridViewClipboardCopyMode.Disable Then
                        Return False
                    End If

                    ' Ctrl+C
                    Return FireCopyKeyDown()

                Case Else
                    Return False
            End Select
        End Function

        Public Overrides Function BeginEdit(selectAll As Boolean) As Boolean
            ' Focus moves to the editing control only when an edit actually began and the grid
            ' itself holds focus, so a BeginEdit called from code while focus is elsewhere does
            ' not take focus.
            Dim ret = MyBase.BeginEdit(selectAll)
            ' Mono は編集を始めても編集コントロールにフォーカスを移さない
            If ret AndAlso Me.Focused AndAlso Me.EditingControl IsNot Nothing Then Me.EditingControl.Focus()
            Return ret
        End Function

        ''' <summary>ユーザーがTabキーを押した時の処理を行います。</summary>
        ''' <param name="keyData">押されたキーの値を表す System.Windows.Forms.Keys 値の 1 つであるパラメータ。</param>
        Protected Overridable Sub ProcessTabExtend(keyData As Keys)
        End Sub

        ''' <summary>コピーキーが押された時のイベントを発生する</summary>
        ''' <returns>データのコピーを行わない場合、真を返す。</returns>
        Protected Function FireCopyKeyDown() As Boolean
            ' Handled starts False, so with no subscriber the key is reported unhandled; a handler
            ' sets Handled to True to consume Ctrl+C.
            Dim e = New HandledEventArgs()
            OnCopyKeyDown(e)
            Return e.Handled
        End Function

        Protected Overridable Sub OnCopyKeyDown(e As HandledEventArgs)
            RaiseEvent CopyKeyDown(Me, e)
        End Sub

#End Region

#Region "OnCellMouseDown"

        Protected Overrides Sub OnCellMouseDown(e As DataGridViewCellMouseEventArgs)
            MyBase.OnCellMouseDown(e)

            ' Column −1 together with row −1 identifies the top-left header cell. The base handler
            ' runs first, and only the left button raises the event.
            If e.Button = MouseButtons.Left AndAlso e.ColumnIndex = -1 AndAlso e.RowIndex = -1 Then
                RaiseEvent TopLeftHeaderCellMouseDown(Me, e)
            End If
        End Sub

#End Region

#Region "OnEnter/OnLeave"

        ''' <summary>フォーカスを受け取った時に、行色を反転します。</summary>
        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)

            ' Invalidates the row header of the current row (column −1) and the selected rows so
            ' they repaint with focus-dependent colours. With no current cell Y is −1, which
            ' targets the top-left header cell instead.
            Dim pt = Me.CurrentCellAddress
            Me.InvalidateCell(-1, pt.Y)
            Me.InvalidateSelectedRows()
        End Sub

        ''' <summary>フォーカスを失った時に、行色を反転します。</summary>
        Protected Overrides Sub OnLeave(e As EventArgs)
            MyBase.OnLeave(e)

            Dim pt = Me.CurrentCellAddress
            Me.InvalidateCell(-1, pt.Y)
            Me.InvalidateSelectedRows()
        End Sub

        Private Sub InvalidateSelectedRows()
            Const MAX_COUNT = 50

            ' SelectedRowCount_Lgt and EnumSelectedRowIndexes_Lgt both scan every row. At 50 or
            ' more selected rows a single full Invalidate replaces the per-row calls: 49 selected
            ' rows give 49 InvalidateRow calls, 50 give one Invalidate.
            If Me.SelectedRowCount_Lgt >= MAX_COUNT Then
                Me.Invalidate()
            Else
                For Each rowIndex In Me.EnumSelectedRowIndexes_Lgt
                    Me.InvalidateRow(rowIndex)
                Next
            End If
        End Sub

#End Region

#Region "OnMouseDown / OnMouseUp"

        ''' <summary>
        ''' On a right click, the selection is recorded before the base handler runs, because the
        ''' base handling can change it. The record is Nothing where the selected-row field is
        ''' absent.
        ''' </summary>
        <DebuggerStepThrough()> _
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            ' Mono は右クリックでも行を選び直すため、それまで選ばれていた行を覚えておく
            Dim rowsBefore = If(e.Button = MouseButtons.Right, SelectedRowsOnMono(), Nothing)
            MyBase.OnMouseDown(e)

            Select Case e.Button
                Case MouseButtons.Left
                    Dim hti = Me.HitTest(e.X, e.Y)
                    ' Updated on every left press, including presses on cells or empty space,
                    ' which clears a drag from an earlier header press.
                    m_RowHeaderPressed = hti.Type = DataGridViewHitTestType.RowHeader

                    If hti.Type = DataGridViewHitTestType.Cell Then
                        ' nop
                    ElseIf hti.Type = DataGridViewHitTestType.RowHeader Then
                        ' Pressing on an already selected row's header snapshots the selection,
                        ' makes column 0 of that row current, then reselects the snapshot. This
                        ' relies on the grid having at least one column.
                        If Me.IsSelectedRow_Lgt(hti.RowIndex) Then
                            ' Mono は現在のセルを移すと選択を解くため、Shift/Ctrl+クリックで選ばれた行を選び直す
                            Dim selectedRows = SelectedRowsOnMono()
                            Me.CurrentCell = Me(0, hti.RowIndex)
                            ReselectRows(selectedRows)
                        End If
                    End If

                Case MouseButtons.Right
                    Dim hti = Me.HitTest(e.X, e.Y)

                    ' A right click on a cell other than the current one makes it current and
                    ' focuses the grid if focus is elsewhere; a right click on the current cell
                    ' changes nothing.
                    If hti.Type = DataGridViewHitTestType.Cell Then
                        ' 全ての選択行を解除し、選択セルが行われる際に
                        ' 全ての行選択を解除されては困るので、このタイミングで再設定する必要がある
                        If hti.ColumnIndex <> Me.CurrentCellAddress.X OrElse hti.RowIndex <> Me.CurrentCellAddress.Y Then
                            Me.CurrentCell = Me(hti.ColumnIndex, hti.RowIndex)

                            If Not Me.ContainsFocus Then
                                Me.Select()
                            End If
                        End If

                    ElseIf hti.Type = DataGridViewHitTestType.RowHeader Then
                        ' The pre-click snapshot decides when it exists, otherwise the live
                        ' selection does. An unselected row becomes current and solely selected,
                        ' through the SetSelectedRowCore override, which clears any cell selection
                        ' first.
                        If Not If(rowsBefore?.Contains(hti.RowIndex), Me.IsSelectedRow_Lgt(hti.RowIndex)) Then
                            Me.CurrentCell = Me(0, hti.RowIndex)
                            SetSelectedRowCore(hti.RowIndex, True)
                        Else
                            ' An already selected row becomes current at column 0 without
                            ' validation and with the anchor reset, and then the earlier multi-row
                            ' selection is restored.
                            SetCurrentCellAddressCore(0, hti.RowIndex, True, False, False)
                            ReselectRows(rowsBefore)
                        End If
                    End If
            End Select
        End Sub

        ''' <summary>Mono は行ヘッダーからドラッグしても行を選び足さないため、押した行から今の行までを選ぶ。</summary>
        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            ' HitTest gives RowIndex −1 outside the rows, and SelectRowsFromAnchor ignores
            ' negative indexes, so dragging past the rows leaves the selection as it is.
            If s_SelectedRowField IsNot Nothing AndAlso m_RowHeaderPressed AndAlso e.Button = MouseButtons.Left Then SelectRowsFromAnchor(Me.HitTest(e.X, e.Y).RowIndex)
        End Sub

        ''' <summary>Mono では選ばれている行、.NET では Nothing を返す。</summary>
        Private Function SelectedRowsOnMono() As Integer()
            ' ToArray takes a snapshot, because the lazy enumeration would otherwise reflect
            ' selection changes made afterwards.
            Return If(s_SelectedRowField Is Nothing, Nothing, Me.EnumSelectedRowIndexes_Lgt().ToArray())
        End Function

        ''' <summary>rows (Nothing なら何もしない) の行を選び直す。</summary>
        Private Sub ReselectRows(rows As Integer())
            If rows Is Nothing Then Return
            ' Indexes at or beyond the current RowCount are skipped, since rows may have been
            ' removed since the snapshot.
            For Each rowIndex In rows.Where(Function(r) r < Me.RowCount)
                SetSelectedRowCore(rowIndex, True)
            Next
        End Sub

        ''' <summary>(Mono) 範囲選択の起点の行から rowIndex の行までを選び、ほかの行の選択を解く。</summary>
        Private Sub SelectRowsFromAnchor(rowIndex As Integer)
            ' The anchor comes from the private field. With anchor 2 and rowIndex 5, rows 2–5 are
            ' selected and all others deselected; with rowIndex 0, rows 0–2 are selected. An
            ' anchor outside the rows, or a negative target, leaves the selection unchanged.
            Dim anchor = CInt(s_SelectedRowField.GetValue(Me))
            If anchor < 0 OrElse anchor >= Me.RowCount OrElse rowIndex < 0 Then Return
            For i = 0 To Me.RowCount - 1
                Dim selected = i >= Math.Min(anchor, rowIndex) AndAlso i <= Math.Max(anchor, rowIndex)
                ' Only rows whose state differs are changed, which avoids one redundant
                ' SetSelectedRowCore call per row.
                If Me.IsSelectedRow_Lgt(i) <> selected Then SetSelectedRowCore(i, selected)
            Next
        End Sub

#End Region

#Region "SetSelectedRowCore / SetSelectedCellCore / SetCurrentCellAddressCore"

        ''' <summary>
        ''' Selecting the first row while no row is selected clears the whole selection first, so
        ''' stray cell selections do not coexist with row selection. Later rows are simply added.
        ''' </summary>
        <DebuggerStepThrough()> _
        Protected Overloads Overrides Sub SetSelectedRowCore(rowIndex As Integer, selected As Boolean)

            If selected Then
                If Not Me.EnumSelectedRowIndexes_Lgt.Any() Then
                    Me.ClearSelection()
                End If

                MyBase.SetSelectedRowCore(rowIndex, True)
            Else
                MyBase.SetSelectedRowCore(rowIndex, False)
            End If
        End Sub

        ''' <summary>
        ''' Requests to select individual cells are ignored entirely. A deselection is also ignored
        ''' when its row is selected, so clearing a cell cannot break an existing row selection.
        ''' </summary>
        <DebuggerStepThrough()> _
        Protected Overrides Sub SetSelectedCellCore(columnIndex As Integer, rowIndex As Integer, selected As Boolean)

            If selected Then Return
            If Me.IsSelectedRow_Lgt(rowIndex) Then Return

            MyBase.SetSelectedCellCore(columnIndex, rowIndex, selected)
        End Sub

        <DebuggerStepThrough()> _
        Protected Overrides Function SetCurrentCellAddressCore(columnIndex As Integer, rowIndex As Integer, setAnchorCellAddress As Boolean, validateCurrentCell As Boolean, throughMouseClick As Boolean) As Boolean
            Dim pt = Me.CurrentCellAddress
            ' Matches a move from the new row (last index) up one row in the same column while
            ' only the new row is selected. Example: RowCount 6, new row 5 alone selected, move to
            ' (x, 4): row 5 is deselected and row 4 selected.
            If rowIndex = Me.RowCount - 2 AndAlso pt.X = columnIndex AndAlso pt.Y = rowIndex + 1 AndAlso
                Me.IsNewRowIndex_Lgt(pt.Y) AndAlso
                Me.SelectedRowCount_Lgt = 1 AndAlso Me.IsSelectedRow_Lgt(pt.Y) Then
                ' 最終行で、新規行が選択されている場合、移動先の行を選択し直す。
                SetSelectedRowCore(pt.Y, False)
                SetSelectedRowCore(rowIndex, True)
            End If

            ' Mono は行を作り直しても元の現在のセルを残すため、それを離れる処理で落ちないよう外す
            Dim staleCell = If(s_NewRowEditingField Is Nothing OrElse s_CurrentCellField Is Nothing, Nothing, TryCast(s_CurrentCellField.GetValue(Me), DataGridViewCell))
            ' The current cell stored in the private field is set to Nothing when its column or
            ' row is negative, or its row is at or beyond RowCount, before the base tries to leave
            ' it.
            If staleCell IsNot Nothing AndAlso (staleCell.ColumnIndex < 0 OrElse staleCell.RowIndex < 0 OrElse staleCell.RowIndex >= Me.RowCount) Then
                s_CurrentCellField.SetValue(Me, Nothing)
            End If

            ' Mono は一覧の作り直しの途中にも新規行へ移って AddNew し、行の数が合わずに落ちるため、その間は移らない
            If s_NewRowEditingField IsNot Nothing AndAlso Not m_UserAddingRow AndAlso m_BindingSource IsNot Nothing AndAlso
               Me.IsNewRowIndex_Lgt(rowIndex) AndAlso rowIndex <> m_BindingSource.Count Then
                ' Refuses the move by returning False when the target is the new row and its index
                ' differs from the bound list's count. Example: with Count 10 the new row belongs
                ' at index 10, so a new row showing at index 8 during a rebuild cannot be entered.
                Return False
            End If

            ' Mono はバインド時、新規行で AddNew した行を離れても新規行編集中のフラグを戻さず、
            ' 次の新規行で AddNew しないため、新規行へ入る前に戻す (.NET にはこのフィールドは無い)
            If Me.IsNewRowIndex_Lgt(rowIndex) AndAlso Not Me.IsNewRowIndex_Lgt(pt.Y) AndAlso Not m_UserAddingRow AndAlso s_NewRowEditingField IsNot Nothing Then
                ' The new-row-editing flag is cleared only when entering the new row from a
                ' different row and not during the grid's own add, so the next entry starts a
                ' fresh AddNew.
                s_NewRowEditingField.SetValue(Me, False)
            End If

            Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
        End Function

        ''' <summary>
        ''' Skips the add entirely when the bound list already has an item at the new row's
        ''' position. For example, with Count 5 and a new row at index 3, AddNew is not called.
        ''' </summary>
        Protected Overrides Sub OnUserAddedRow(e As DataGridViewRowEventArgs)
            ' Mono は一覧に加わった行を表示し直す前に位置を移すため、一覧に既に行がある位置の新規行では (グリッド自身の追加中を除き) AddNew しない
            If s_NewRowEditingField IsNot Nothing AndAlso Not m_UserAddingRow AndAlso m_BindingSource IsNot Nothing AndAlso m_BindingSource.Count > e.Row.Index Then Return
            ' Mono は新規行へ入っただけで AddNew するため、.NET と同じく、新規行の編集の開始 (CellBeginEdit) が断られたら追加しない
            If s_NewRowEditingField IsNot Nothing AndAlso Not m_UserAddingRow Then
                ' Raises CellBeginEdit for the current column on the new row before any item is
                ' added; a handler that sets Cancel stops the add.
                Dim be = New DataGridViewCellCancelEventArgs(Me.CurrentCellAddress.X, e.Row.Index)
                Me.OnCellBeginEdit(be)
                If be.Cancel Then Return
            End If
            ' Mono はここで AddNew し、その位置変更で再び新規行へ入る
            m_UserAddingRow = True
            ' The flag is set around the base call and reset in Finally, so an exception from
            ' AddNew cannot leave later moves treated as part of an add.
            Try
                MyBase.OnUserAddedRow(e)
                ' Mono は一覧に行があると AddNew した行を新規行のまま残し、その行の編集を終える時に取り消すため、編集が始まったら確定しておく (空のまま離れた行は RepairBoundRows が取り除く)
                If s_NewRowEditingField IsNot Nothing AndAlso m_BindingSource IsNot Nothing AndAlso Me.RowCount = m_BindingSource.Count AndAlso Me.IsCurrentCellInEditMode Then
                    ' Commits the pending AddNew when the grid and the list have the same row
                    ' count and a cell is being edited.
                    m_BindingSource.EndEdit()
                End If
            Finally
                m_UserAddingRow = False
            End Try
        End Sub

        ''' <summary>
        ''' Mono は新規行で AddNew を重ねて空の行を確定させ、DataView の二度の ItemAdded で行を二重に表示するため、
        ''' 入力の処理が終わった後に空の追加行を取り除き、行を表示し直す。
        ''' </summary>
        Protected Overrides Sub OnDataSourceChanged(e As EventArgs)
            MyBase.OnDataSourceChanged(e)
            ' Returns early where the new-row field is absent, so m_BindingSource stays Nothing
            ' and the bound-row repair never subscribes.
            If s_NewRowEditingField Is Nothing Then Return
            ' Mono は結び付けの途中、新規行を作る前に編集を始め、最後の行を新規行として空の値で編集させるため、値を読み直す
            If Me.IsCurrentCellInEditMode Then Me.RefreshEdit()
            ' The handler is detached from the previous source before the replacement, so the old
            ' source stops posting repairs and rebinding the same source does not attach the
            ' handler twice.
            If m_BindingSource IsNot Nothing Then RemoveHandler m_BindingSource.ListChanged, AddressOf BindingSource_ListChanged
            ' Any DataSource other than a BindingSource, such as a DataTable bound directly,
            ' yields Nothing and turns the repair off.
            m_BindingSource = TryCast(DataSource, BindingSource)
            If m_BindingSource IsNot Nothing Then AddHandler m_BindingSource.ListChanged, AddressOf BindingSource_ListChanged
        End Sub

        Private Sub BindingSource_ListChanged(sender As Object, e As ListChangedEventArgs)
            ' Reacts only to ItemAdded, and only while a window handle exists, because BeginInvoke
            ' needs one. Several adds before the queued call runs collapse into one repair.
            If e.ListChangedType = ListChangedType.ItemAdded AndAlso Not m_RepairPosted AndAlso IsHandleCreated Then
                m_RepairPosted = True
                ' Deferred through the message queue so the repair runs after the input processing
                ' that caused the add has finished.
                BeginInvoke(New MethodInvoker(AddressOf RepairBoundRows))
            End If
        End Sub

        Private Sub RepairBoundRows()
            ' Cleared first so that adds raised during this repair can queue a new pass.
            m_RepairPosted = False
            Dim bs = m_BindingSource
            If bs Is Nothing Then Return
            Dim dv = bs.InternalDataView()
            Dim tbl = dv.Table
            Dim current = TryCast(bs.Current, DataRowView)
            ' The query is materialized with ToArray before deleting, because Delete changes the
            ' Rows collection being enumerated. The row behind the BindingSource's current item is
            ' spared.
            For Each row In tbl.Rows.Cast(Of DataRow)().Where(Function(r) IsBlankAddedRow(r) AndAlso (current Is Nothing OrElse r IsNot current.Row)).ToArray()
                ' A row in the Added state is removed from the table outright by Delete.
                row.Delete()
            Next
            ' The grid should show one row per view item plus the new row, if any. Example:
            ' dv.Count 8 and a new row gives 9; a grid showing 10 (a duplicated row) gets
            ' ResetBindings(False), which rebuilds its rows without a schema change.
            If Me.RowCount <> dv.Count + If(Me.NewRowIndex >= 0, 1, 0) Then bs.ResetBindings(False)
        End Sub

        Private Shared Function IsBlankAddedRow(row As DataRow) As Boolean
            Dim tbl = row.Table
            ' Blank means Added or Detached and every non-key column equal to its DefaultValue.
            ' Primary-key columns are ignored, so a row whose only filled value is an
            ' auto-assigned key still counts as blank.
            Return (row.RowState = DataRowState.Added OrElse row.RowState = DataRowState.Detached) AndAlso tbl.Columns.Cast(Of DataColumn)().All(Function(c) tbl.PrimaryKey.Contains(c) OrElse row(c).Equals(c.DefaultValue))
        End Function

        ''' <summary>
        ''' 現在の行が、Mono で新規行に入っただけで加わった空の行なら、前の行へ移って取り除きます (未入力の新規行は確定しない)。
        ''' </summary>
        Public Sub RemoveBlankNewRow()
            Dim pt = Me.CurrentCellAddress
            ' drv stays Nothing where the new-row field is absent, no BindingSource is tracked, or
            ' the current row is outside the list. Examples are the new row itself, at index
            ' Count, and no current cell.
            Dim drv = If(s_NewRowEditingField Is Nothing OrElse m_BindingSource Is Nothing OrElse pt.Y < 0 OrElse pt.Y >= m_BindingSource.Count, Nothing, TryCast(m_BindingSource(pt.Y), DataRowView))
            If drv Is Nothing OrElse Not IsBlankAddedRow(drv.Row) Then Return
            ' The current cell moves first, to the same column one row up (or to none on row 0),
            ' so the row is no longer current when it is deleted.
            Me.CurrentCell = If(pt.Y > 0, Me(pt.X, pt.Y - 1), Nothing)
            drv.Delete()
        End Sub

#End Region

#Region "プロパティ (Browsable False)"

        <Browsable(False)> _
        <[ReadOnly](True)> _
        Public ReadOnly Property SelectedCellCount_Lgt As Integer
            Get
                ' Counts cells whose state includes Selected.
                Return Me.GetCellCount(DataGridViewElementStates.Selected)
            End Get
        End Property

        <Browsable(False)> _
        <[ReadOnly](True)> _
        Public ReadOnly Property SelectedRowCount_Lgt As Integer
            Get
                ' Counts rows whose state includes Selected.
                Return Me.Rows.GetRowCount(DataGridViewElementStates.Selected)
            End Get
        End Property

#End Region

#Region "メソッド"

        ''' <summary>引数 rowIndex で指定された行が選択されているかを取得します。</summary>
        Public Function IsSelectedRow_Lgt(rowIndex As Integer) As Boolean
            ' Negative indexes, used for headers or for no current cell, return False instead of
            ' reaching GetRowState.
            If rowIndex < 0 Then Return False

            Return ((Me.Rows.GetRowState(rowIndex) And DataGridViewElementStates.Selected) <> DataGridViewElementStates.None)
        End Function

        ''' <summary>選択された行インデックスのコレクションを取得します。</summary>
        Public Function EnumSelectedRowIndexes_Lgt() As IEnumerable(Of Integer)
            ' Lazy query that rescans all rows on every enumeration, so its cost grows with
            ' RowCount each time a caller iterates it.
            Return From idx In Enumerable.Range(0, Me.RowCount) Where IsSelectedRow_Lgt(idx)
        End Function

        Public Function AreAllRowsSelected_Lgt() As Boolean
            ' RowCount includes the new row, so while the new row exists it must also be selected
            ' for this to return True.
            Return Me.SelectedRowCount_Lgt = Me.RowCount
        End Function

        ''' <summary>
        ''' 引数 rowIndex で指定された行インデックスが、新しいレコードを
        ''' 示す行インデックスかを取得します。
        ''' </summary>
        ''' <param name="rowIndex">DataGridView の行コレクションへのインデックス。</param>
        Public Function IsNewRowIndex_Lgt(rowIndex As Integer) As Boolean
            ' NewRowIndex is −1 when no new row exists, so the second check keeps −1 from
            ' matching.
            If rowIndex <> Me.NewRowIndex OrElse rowIndex < 0 Then Return False
            Return True
        End Function

        ''' <summary>選択行を DataRow オブジェクトで返す。</summary>
        ''' <example>
        ''' Dim rows = From dataRow In Me.dgv.GetSelectedDataRows_Lgt
        ''' Select dataRow("Code")
        ''' </example>
        Public Function GetSelectedDataRows_Lgt() As IEnumerable(Of DataRow)
            ' DirectCast throws InvalidCastException unless DataSource is a BindingSource.
            Dim ds = DirectCast(Me.DataSource, BindingSource)
            Dim dv = Extension_BindingSource.InternalDataView(ds)

            ' Selected indexes at or beyond the view's count, such as the new row, are skipped.
            Return From rowIndex In EnumSelectedRowIndexes_Lgt()
                   Where rowIndex < dv.Count
                   Select dv(rowIndex).Row
        End Function

        ''' <summary>
        ''' 行インデックスと対応する DataRow オブジェクトを返す。
        ''' </summary>
        ''' <param name="rowIndex">取得したい行インデックス</param>
        ''' <returns>Nothing = 存在しない。</returns>
        Public Function GetBindingDataRow_Lgt(rowIndex As Integer) As DataRow
            Dim ds = DirectCast(Me.DataSource, BindingSource)
            Dim dv = Extension_BindingSource.InternalDataView(ds)
            ' An index at or beyond the view's count, such as the new row, yields Nothing.
            If rowIndex >= dv.Count Then Return Nothing
            Return dv.Item(rowIndex).Row
        End Function

#End Region
    End Class
End Namespace
