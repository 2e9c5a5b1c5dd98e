''' <summary>
''' Helpers for DataGridView. The extension module lets the grid's non-generic row, column and cell
''' collections be used with LINQ. It also maps a grid row to the DataRowView or DataRow behind it
''' and repaints the row of the current cell. DgvFunc converts a grid SortOrder to a
''' ListSortDirection. Its EnsureVisible overloads scroll the grid so a given row, and optionally a
''' column, is in view; the two-index overload first runs the row-only one, then handles the column,
''' then sets the current cell on request.
''' </summary>
Public Module Extension_DataGridView

    ''' <summary>DgvRowを列挙する (VB.NETのIQueryableと重複するため)</summary>
    <System.Runtime.CompilerServices.Extension()>
    <System.Diagnostics.DebuggerStepThrough()>
    Public Function AsEnumerable(ByVal dgvRows As System.Windows.Forms.DataGridViewRowCollection) As System.Collections.Generic.IEnumerable(Of System.Windows.Forms.DataGridViewRow)
        ' Cast is deferred, so the collection is read only when the sequence is enumerated.
        Return dgvRows.Cast(Of System.Windows.Forms.DataGridViewRow)()
    End Function

    ''' <summary>DgvRowを列挙する (VB.NETのIQueryableと重複するため)</summary>
    <System.Runtime.CompilerServices.Extension()>
    <System.Diagnostics.DebuggerStepThrough()>
    Public Function AsEnumerable(ByVal dgvRows As System.Windows.Forms.DataGridViewSelectedRowCollection) As System.Collections.Generic.IEnumerable(Of System.Windows.Forms.DataGridViewRow)
        Return dgvRows.Cast(Of System.Windows.Forms.DataGridViewRow)()
    End Function

    ''' <summary>DgvColumnを列挙する (VB.NETのIQueryableと重複するため)</summary>
    <System.Runtime.CompilerServices.Extension()>
    <System.Diagnostics.DebuggerStepThrough()>
    Public Function AsEnumerable(ByVal dgvColumns As System.Windows.Forms.DataGridViewColumnCollection) As System.Collections.Generic.IEnumerable(Of System.Windows.Forms.DataGridViewColumn)
        Return dgvColumns.Cast(Of System.Windows.Forms.DataGridViewColumn)()
    End Function

    ''' <summary>DgvColumnを列挙する (VB.NETのIQueryableと重複するため)</summary>
    <System.Runtime.CompilerServices.Extension()>
    <System.Diagnostics.DebuggerStepThrough()>
    Public Function AsEnumerable(ByVal dgvColumns As System.Windows.Forms.DataGridViewSelectedColumnCollection) As System.Collections.Generic.IEnumerable(Of System.Windows.Forms.DataGridViewColumn)
        Return dgvColumns.Cast(Of System.Windows.Forms.DataGridViewColumn)()
    End Function

    ''' <summary>DgvCellを列挙する (VB.NETのIQueryableと重複するため)</summary>
    <System.Runtime.CompilerServices.Extension()>
    <System.Diagnostics.DebuggerStepThrough()>
    Public Function AsEnumerable(ByVal dgvCells As System.Windows.Forms.DataGridViewSelectedCellCollection) As System.Collections.Generic.IEnumerable(Of System.Windows.Forms.DataGridViewCell)
        Return dgvCells.Cast(Of System.Windows.Forms.DataGridViewCell)()
    End Function

    ''' <summary>DgvRowに対応するコレクション要素(DataRowView)を返す</summary>
    ''' <param name="grow"></param>
    ''' <returns>
    ''' grow.DataSource が DataTable または BindingSource で
    ''' grow が レコードに対応した行を指している場合に有効値を返す
    ''' </returns>
    <System.Runtime.CompilerServices.Extension()>
    <System.Diagnostics.DebuggerStepThrough()>
    Public Function ToBindingRowView(ByVal grow As System.Windows.Forms.DataGridViewRow) As System.Data.DataRowView

        'ASSERT: 返り値は常にコレクション要素に対する参照 (参照先の更新は全参照に反映)
        If grow Is Nothing Then Return Nothing
        ' Gives Nothing for an unbound grid or for a row whose bound item is not a DataRowView,
        ' such as a row bound to a plain object.
        Return TryCast(grow.DataBoundItem, System.Data.DataRowView)

    End Function

    ''' <summary>DgvRowに対応するコレクション要素の底データ行(DataRow)を返す</summary>
    ''' <param name="grow"></param>
    ''' <returns>
    ''' grow.DataSource が DataTable または BindingSource で
    ''' grow が レコードに対応した行を指している場合に有効値を返す
    ''' </returns>
    <System.Runtime.CompilerServices.Extension()>
    <System.Diagnostics.DebuggerStepThrough()>
    Public Function ToBindingRow(ByVal grow As System.Windows.Forms.DataGridViewRow) As System.Data.DataRow

        'ASSERT: 返り値は常にコレクション要素に対する参照 (参照先の更新は全参照に反映)
        If grow Is Nothing Then Return Nothing
        Dim rv As System.Data.DataRowView = TryCast(grow.DataBoundItem, System.Data.DataRowView)
        ' Goes through the DataRowView, so it gives Nothing in the same cases as ToBindingRowView.
        Return If(rv Is Nothing, Nothing, rv.Row)

    End Function

    ''' <summary>選択行の表示更新</summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub InvalidateCurrentRow(ByVal dgv As System.Windows.Forms.DataGridView)

        ' CurrentCellAddress has Y = -1 when there is no current cell; that case is filtered out
        ' before InvalidateRow.
        Dim caddr As System.Drawing.Point = dgv.CurrentCellAddress
        If caddr.Y < 0 Then Return
        dgv.InvalidateRow(caddr.Y)

    End Sub

End Module

Public NotInheritable Class DgvFunc

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Ascending and Descending map one to one. None has no counterpart and throws
    ''' ArgumentException.
    ''' </summary>
    Public Shared Function GetListSortDirection(ByVal order As System.Windows.Forms.SortOrder) As System.ComponentModel.ListSortDirection

        Select Case order
            Case System.Windows.Forms.SortOrder.Ascending : Return System.ComponentModel.ListSortDirection.Ascending
            Case System.Windows.Forms.SortOrder.Descending : Return System.ComponentModel.ListSortDirection.Descending
            Case Else : Throw New System.ArgumentException("SortOrder.None を ListSortDirection に変換することはできません。")
        End Select

    End Function

    '''' <summary>行全体が表示されるように表示位置を変更する (行・列)</summary>
    Public Shared Sub EnsureVisible(ByVal dgv As System.Windows.Forms.DataGridView, ByVal rowIndex As Integer)

        '' 元コード: MControl.vb/MDgvFunc.EnsureVisible,MDgvFunc.EnsureVisible
        '' 背景情報
        '' ・列ロック有りの場合の FirstDisplayedScrollingColumnIndex は、
        ''   スクロールバーの位置に dgv.ColumnCount-1 が表示されていると仮定した値を返す。
        '' ・列ロック有りの場合、 FirstDisplayedScrollingColumnIndex を [0,ColumnCount) に設定するとロックが解除される。
        ''   (0 と ColumnCount は同じ列の表示位置を表し得る故。)
        '' ・FirstDisplayedScrollingColumnIndex は常に非ロック状態で返され、 0 にロックをかけることはできない。
        ''   ロックをかけるには ColumnCount を設定するしかない。 ...なんという面倒くさい仕様。
        Dim dcnt As Integer = dgv.DisplayedRowCount(False)

        ' dcnt counts only fully displayed rows, because False excludes a partly shown last row,
        ' so a row cut off at the bottom counts as out of view. Example with rows 10 to 14 shown
        ' (first 10, dcnt 5): row 7 scrolls to the top. Row 20 sets the first row to 20 - 4 = 16,
        ' so rows 16 to 20 show with 20 at the bottom. Row 12 changes nothing.
        Select Case rowIndex
            Case Is < 0 : Return    '無効行

            Case Is < dgv.FirstDisplayedScrollingRowIndex   '(-∞,先頭行番号)
                ' -> 要求行番号が表示域より上にあるので、要求行番号を表示域の一番上に移動
                dgv.FirstDisplayedScrollingRowIndex = rowIndex

            Case Is >= dgv.FirstDisplayedScrollingRowIndex + dcnt   '[空表示域開始行番号,∞)
                ' -> 要求行番号が表示域より下にあるので、表示可能な一番下の行として要求行番号が表示されるように移動
                dgv.FirstDisplayedScrollingRowIndex = rowIndex - (dcnt - 1)

            Case Else                                       '[表示先頭行番号,空表示域開始行番号)
                ' -> 要求行番号が既に表示域にあるので、何もしない

        End Select

    End Sub

    ''' <summary>
    ''' The row is scrolled first. Column scrolling is then skipped for a negative index and for
    ''' frozen or hidden columns, since frozen columns do not scroll and hidden ones cannot be
    ''' shown.
    ''' </summary>
    Public Shared Sub EnsureVisible(ByVal dgv As System.Windows.Forms.DataGridView, ByVal columnIndex As Integer, ByVal rowIndex As Integer, Optional ByVal setCurrentCell As Boolean = False)

        '' 元コード: MControl.vb/MDgvFunc.EnsureVisible,MDgvFunc.EnsureVisible,MDgvFunc.IsVisibleColumn
        DgvFunc.EnsureVisible(dgv, rowIndex)

        If columnIndex < 0 Then Return
        Dim col As System.Windows.Forms.DataGridViewColumn = dgv.Columns(columnIndex)
        If col.Frozen OrElse Not col.Visible Then Return
        ' Counts only fully displayed scrolling columns, as for rows.
        Dim dcnt As Integer = dgv.DisplayedColumnCount(False)

        ' A column left of the view becomes the first scrolling column.
        If dgv.FirstDisplayedScrollingColumnIndex > columnIndex Then
            dgv.FirstDisplayedScrollingColumnIndex = columnIndex
        End If
        ' Example: with first scrolling column 2 and dcnt 4, columns 2 to 5 show. For column 8,
        ' the first column is set to the last visible column and then to 8.
        If (dgv.FirstDisplayedScrollingColumnIndex + dcnt) <= columnIndex Then
            '要求列が表示域にない場合は、FirstDisplayedScrollingColumnIndexの解除とロックのため、スクロールバーを左端に移動する。
            dgv.FirstDisplayedScrollingColumnIndex = dgv.Columns.GetLastColumn(System.Windows.Forms.DataGridViewElementStates.Visible, System.Windows.Forms.DataGridViewElementStates.None).Index
            dgv.FirstDisplayedScrollingColumnIndex = columnIndex
        End If

        ' The current cell is set only on request and only for a non-negative rowIndex; a negative
        ' column has already returned above.
        If setCurrentCell AndAlso Not columnIndex < 0 AndAlso Not rowIndex < 0 Then
            dgv.CurrentCell = dgv.Item(columnIndex, rowIndex)
        End If

    End Sub

End Class
