' Adjusts a ClosedXML workbook's view: it activates the first sheet, moves the active cell to A1,
' and merges a range one row at a time.
Imports ClosedXML.Excel

Public NotInheritable Class ClosedXmlFunc

    Private Sub New()
    End Sub

    Public Shared Sub SelectFirstSheet(book As XLWorkbook)
        book.Worksheets.First.SetTabActive()

        ' The first sheet is skipped because it must stay selected; any other sheet still selected
        ' is unselected.
        For Each sheet In book.Worksheets.Skip(1).Where(Function(s) s.TabSelected)
            sheet.TabSelected = False
        Next
    End Sub

    Public Shared Sub SelectA1Cell(sheet As IXLWorksheet)
        sheet.Cell(1, 1).SetActive(True)

        For Each rng In sheet.SelectedRanges
            sheet.SelectedRanges.Remove(rng)
        Next
    End Sub

    ''' <summary>
    ''' Merges each row separately; for example, B2:D4 becomes three merges, B2:D2, B3:D3 and B4:D4.
    ''' </summary>
    Public Shared Sub MergeAcross(rng As IXLRange)
        Dim sht = rng.Worksheet
        For r = rng.FirstRow(Nothing).RowNumber To rng.LastRow(Nothing).RowNumber
            sht.Range(r, rng.FirstColumn(Nothing).ColumnNumber, r, rng.LastColumn(Nothing).ColumnNumber).Merge()
        Next
    End Sub

End Class
