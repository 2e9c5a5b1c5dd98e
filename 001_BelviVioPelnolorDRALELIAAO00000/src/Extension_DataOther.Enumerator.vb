''' <summary>
''' Datatableの拡張
''' </summary>
Partial Public Module Extension_DataOther

    ''' <summary>
    ''' GetEnumerator(For Each EPをListで実現)
    ''' </summary>
    ''' <param name="dt">対象テーブル</param>
    <System.Runtime.CompilerServices.Extension()>
    Public Function GetEnumerator(dt As DataView) As IEnumerator(Of DataRowView)
        ' The view's rows are copied into a list first, so the returned enumerator walks the rows
        ' as they were when this was called.
        Dim lstRow = New List(Of DataRowView)

        For Each r As DataRowView In dt
            lstRow.Add(r)
        Next

        Return EnumerateRows(lstRow).GetEnumerator()
    End Function

    ''' <summary>
    ''' Yields by index, so every enumerator made from the same list starts again at its first row.
    ''' </summary>
    Private Iterator Function EnumerateRows(lstRow As List(Of DataRowView)) As IEnumerable(Of DataRowView)
        For i As Integer = 0 To lstRow.Count - 1
            Yield lstRow(i)
        Next
    End Function

End Module
