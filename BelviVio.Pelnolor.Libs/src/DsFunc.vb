' Helpers for DataTable and DataRow work: detecting pending changes, setting, reading and clearing
' row and column error text, comparing row values, picking columns by type, and trimming rows. The
' value comparisons all follow one path. GetEnableColumns builds a flag for each column that is
' not AutoIncrement, GetVersionValues and GetDefaultValues produce one value per column in the
' same column order, and ZipWhere pairs the two lists by position to drop auto-numbered columns
' before SequenceEqual compares what is left. Every member is Shared and the constructor is
' private, so the class holds no state.
Imports System.Data

''' <summary>data rowに関する関数集</summary>
Public NotInheritable Class DsFunc
	Private Sub New()
	End Sub

	''' <summary>
	''' data changed row include inserted/update/deleted row
	''' </summary>
	''' <param name="dt"></param>
	''' <returns>追加・削除・変更された行がある場合、True</returns>
	Public Shared Function GetHasChanges(dt As DataTable) As Boolean
		' Masks RowState against Added, Deleted and Modified, so Unchanged and Detached rows never
		' count. FirstOrDefault stops at the first matching row instead of scanning the whole
		' table. Deleted rows stay in Rows until AcceptChanges, so they still count here.
		Return dt.AsEnumerable().Where(Function(row) (row.RowState And (DataRowState.Added Or DataRowState.Deleted Or DataRowState.Modified)) <> 0).FirstOrDefault() IsNot Nothing
	End Function

	''' <summary>
	''' error flagを持つ行のerror flagをクリアします
	''' </summary>
	''' <param name="dt"></param>
	Public Shared Function ClearErrors(dt As DataTable) As Boolean
		Dim bResult As Boolean = False

		' The table-level HasErrors check skips the row scan when no row has an error. The result
		' is True only if at least one row was actually cleared.
		If dt.HasErrors Then
			For Each row As DataRow In dt.Rows
				If row.HasErrors Then
					row.ClearErrors()
					bResult = True
				End If
			Next
		End If

		Return bResult
	End Function

	''' <summary>
	''' error flagをクリアします
	''' </summary>
	''' <param name="rows">クリアを行うdata row collection</param>
	Public Shared Function ClearErrors(rows As IEnumerable(Of DataRow)) As Boolean
		Dim bResult As Boolean = False

		' Clearing errors does not change the sequence being enumerated, so the lazy Where filter
		' stays valid throughout the loop.
		For Each row As DataRow In rows.Where(Function(r) r.HasErrors)
			row.ClearErrors()
			bResult = True
		Next
		Return bResult
	End Function

	''' <summary>data rowにあるerror message文字列を返却します。</summary>
	''' <param name="row"></param>
	Public Shared Function GetDataRowError(row As DataRow) As String
		' Puts the row-level error first, then each column error in column order. Example:
		' RowError "" and column 2 error "required" gives "required". If no message is non-empty,
		' the result is "" rather than Nothing.
		Dim c As IEnumerable(Of String) = New String() {row.RowError}.Concat(row.Table.Columns.Cast(Of DataColumn)().Select(Function(col) row.GetColumnError(col)))

		Dim strRowError As String = c.Where(Function(msg As String) Not String.IsNullOrEmpty(msg)).FirstOrDefault()
		Return If(strRowError Is Nothing, "", strRowError)
	End Function

	''' <summary>data row cellにerror message文字列を設定します。</summary>
	''' <param name="row">data row object</param>
	''' <param name="column">data column object</param>
	''' <param name="msg">error message文字列</param>
	Public Shared Sub SetDataRowError(row As DataRow, column As DataColumn, msg As String)
		' Nothing for the column means the message is set on the whole row.
		If column Is Nothing Then
			row.RowError = msg
		Else
			row.SetColumnError(column, msg)
		End If
	End Sub

	''' <summary>data row cellにerror message文字列を設定します。</summary>
	''' <param name="row">data row object</param>
	''' <param name="columnIndex">data column index</param>
	''' <param name="msg">error message文字列</param>
	Public Shared Sub SetDataRowError(row As DataRow, columnIndex As Int32, msg As String)
		' Only -1 selects the row-level error. Any other index goes to SetColumnError.
		If columnIndex = -1 Then
			row.RowError = msg
		Else
			row.SetColumnError(columnIndex, msg)
		End If
	End Sub

	''' <summary>data row cellにerror message文字列を設定します。</summary>
	''' <param name="row">data row object</param>
	''' <param name="columnName">data column名</param>
	''' <param name="msg">error message文字列</param>
	Public Shared Sub SetDataRowError(row As DataRow, columnName As String, msg As String)
		' A null or empty column name sets the row-level error instead.
		If String.IsNullOrEmpty(columnName) Then
			row.RowError = msg
		Else
			row.SetColumnError(columnName, msg)
		End If
	End Sub

	''' <summary>自動採番以外の列の値が既定値と等しいかどうかを判定します。</summary>
	''' <param name="row">data row object</param>
	Public Shared Function IsDefaultValues(row As DataRow) As Boolean
		If row Is Nothing Then Throw New ArgumentNullException("row")

		Dim dt As DataTable = row.Table
		Dim enableColumns As IEnumerable(Of Boolean) = GetEnableColumns(dt)
		' Both sides drop the same AutoIncrement positions, so they stay aligned. SequenceEqual
		' uses Object.Equals on boxed values, so a DBNull cell matches a DBNull default. Example:
		' columns Id(auto), Name, Qty with values 7, "", 0 and defaults DBNull, "", 0 reduce to
		' {"", 0} on both sides, giving True.
		Dim values As IEnumerable(Of Object) = ZipWhere(GetVersionValues(row, DataRowVersion.Default), enableColumns, Function(v As Object, b As Boolean) b)
		Dim defaultValues As IEnumerable(Of Object) = ZipWhere(GetDefaultValues(dt), enableColumns, Function(v As Object, b As Boolean) b)

		Return values.SequenceEqual(defaultValues)
	End Function

	''' <summary>自動採番以外の列について、2つのバージョンの値が等しいかどうかを判定します。</summary>
	''' <param name="row">data row object</param>
	''' <param name="v1">比較するバージョン1</param>
	''' <param name="v2">比較するバージョン2</param>
	Public Shared Function IsEqualVersionValues(row As DataRow, v1 As DataRowVersion, v2 As DataRowVersion) As Boolean
		If row Is Nothing Then Throw New ArgumentNullException("row")

		Dim enableColumns As IEnumerable(Of Boolean) = GetEnableColumns(row.Table)
		' Throws ArgumentException if either version is missing. For example, Original does not
		' exist on an Added row.
		Dim values1 As IEnumerable(Of Object) = ZipWhere(GetVersionValues(row, v1), enableColumns, Function(v As Object, b As Boolean) b)
		Dim values2 As IEnumerable(Of Object) = ZipWhere(GetVersionValues(row, v2), enableColumns, Function(v As Object, b As Boolean) b)

		Return values1.SequenceEqual(values2)
	End Function

	Private Shared Function GetEnableColumns(dt As DataTable) As IEnumerable(Of Boolean)
		If dt Is Nothing Then Throw New ArgumentNullException("dt")

		' Gives True for columns that take part in comparisons and False for AutoIncrement
		' columns, in column order.
		Return dt.Columns().Cast(Of DataColumn).Select(Function(c) Not c.AutoIncrement)
	End Function

	Private Shared Function GetVersionValues(row As DataRow, v As DataRowVersion) As IEnumerable(Of Object)
		If row Is Nothing Then Throw New ArgumentNullException("row")
		' This check runs when the function is called. The per-column reads row(c, v) only run
		' later, when the result is enumerated.
		If Not row.HasVersion(v) Then Throw New ArgumentException("バージョンがありません:" & v.ToString())

		Return row.Table.Columns.Cast(Of DataColumn).Select(Function(c) row(c, v))
	End Function

	Private Shared Function GetDefaultValues(dt As DataTable) As IEnumerable(Of Object)
		If dt Is Nothing Then Throw New ArgumentNullException("dt")
		Return dt.Columns.Cast(Of DataColumn).Select(Function(c As DataColumn) c.DefaultValue)
	End Function

	''' <summary>
	''' 数値型の列を返却します
	''' </summary>
	''' <param name="dt">data table object</param>
	Public Shared Function GetNumberColumns(dt As DataTable) As IEnumerable(Of DataColumn)
		' The result is deferred, so the column filter runs each time it is enumerated. Which
		' types count as numeric is decided by StdFunc.IsNumType.
		Return dt.Columns.Cast(Of DataColumn).Where(Function(col As DataColumn) StdFunc.IsNumType(col.DataType))
	End Function

	''' <summary>
	''' 文字列型の列を返却します
	''' </summary>
	''' <param name="dt">data table object</param>
	Public Shared Function GetStringColumns(dt As DataTable) As IEnumerable(Of DataColumn)
		Return dt.Columns.Cast(Of DataColumn).Where(Function(col As DataColumn) col.DataType Is GetType(String))
	End Function

	''' <summary>
	''' 先頭から指定数の行を残し、以降の行を削除します
	''' </summary>
	''' <param name="dt">data table object</param>
	''' <param name="keepRowCount">保証行数</param>
	Public Shared Function TruncateRows(dt As DataTable, keepRowCount As Int32) As Int32
		' Zero is allowed and removes every row.
		If keepRowCount < 0 Then Throw New ArgumentException("keepRowCount")

		Dim iDeleteCount As Int32 = 0

		With dt.Rows
			' Removes from the end so the rows that are kept keep their indexes. RemoveAt takes
			' the row out of the collection instead of marking it Deleted. Example: 5 rows with
			' keepRowCount 2 removes indexes 4, 3 and 2 and returns 3. With keepRowCount at or
			' above Count, it returns 0.
			While .Count > keepRowCount
				.RemoveAt(.Count - 1)
				iDeleteCount += 1
			End While
		End With

		Return iDeleteCount
	End Function

	''' <summary>条件シーケンスと並べて、条件を満たす要素を列挙します。</summary>
	''' <param name="source">列挙元シーケンス</param>
	''' <param name="condSeq">条件シーケンス</param>
	''' <param name="condition">要素と条件値による判定</param>
	Private Shared Iterator Function ZipWhere(Of TSource, TCondSeq)(source As IEnumerable(Of TSource), condSeq As IEnumerable(Of TCondSeq), condition As Func(Of TSource, TCondSeq, Boolean)) As IEnumerable(Of TSource)
		' Advances the condition enumerator once for each source element tested, so element n is
		' judged against condition element n. The callers pass lambdas that ignore the value and
		' return the flag, so the result is the source with auto-numbered positions removed.
		' Example: values {7, "a", 0} with flags {False, True, True} give {"a", 0}.
		Using condEnumerator As IEnumerator(Of TCondSeq) = condSeq.GetEnumerator()
			Dim isEnd As Boolean = Not condEnumerator.MoveNext()
			' An empty condition sequence yields nothing.
			If isEnd Then Return

			For Each value As TSource In source.Where(Function(v As TSource)
														  Dim bResult As Boolean = condition(v, condEnumerator.Current)
														  isEnd = Not condEnumerator.MoveNext()
														  Return bResult
													  End Function)
				Yield value
				' Stops after yielding the element that used up the condition sequence.
				If isEnd Then Return
			Next
		End Using
	End Function
End Class
