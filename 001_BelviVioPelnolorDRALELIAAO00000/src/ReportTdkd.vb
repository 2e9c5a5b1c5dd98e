' Fills a copy of a template workbook with header and summary data, then saves it. Execute checks
' its arguments, copies the template over reportPath and calls ExecuteMain, which writes the first
' sheet and saves. The file is always kept and nothing is returned.
Imports System.IO
Imports ClosedXML.Excel
Imports BelviVio.Pelnolor.Libs

Public NotInheritable Class ReportTdkd

    Private Sub New()
    End Sub

    ''' <summary>
    ''' 帳票出力
    ''' </summary>
    Public Shared Sub Execute(ByVal header As TdkdHeaderInfo, ByVal summary As TdkdSummary, ByVal templateBookPath As String, ByVal reportPath As String)
        If header Is Nothing Then Throw New ArgumentNullException(NameOf(header))
        If summary Is Nothing Then Throw New ArgumentNullException(NameOf(summary))
        If String.IsNullOrEmpty(templateBookPath) Then Throw New ArgumentNullException(NameOf(templateBookPath))
        If String.IsNullOrEmpty(reportPath) Then Throw New ArgumentNullException(NameOf(reportPath))

        ' テンプレートブックをコピーする
        File.Copy(templateBookPath, reportPath, True)

        ExecuteMain(header, summary, reportPath)
    End Sub

    ''' <summary>
    ''' 帳票出力メイン処理
    ''' </summary>
    Private Shared Sub ExecuteMain(ByVal header As TdkdHeaderInfo, ByVal summary As TdkdSummary, ByVal reportPath As String)
        Using book As New XLWorkbook(reportPath, XLEventTracking.Disabled)
            Const SheetNo As Integer = 1
            Dim sheet As IXLWorksheet = book.Worksheet(SheetNo)

            sheet.Cell("D5").Value = header.JgyoNo
            sheet.Cell("E5").Value = header.IdentNo
            sheet.Cell("J4").Value = header.CreateDate
            sheet.Cell("J6").Value = header.JgyoNo
            ' Values are looked up by key with GetValueOrDefault, so a missing key writes the
            ' default value instead of throwing.
            sheet.Cell("F10").Value = summary.Items.GetValueOrDefault("A10")
            sheet.Cell("F12").Value = summary.Items.GetValueOrDefault("A40")
            sheet.Cell("K10").Value = summary.Items.GetValueOrDefault("A31")
            sheet.Cell("K12").Value = summary.Items.GetValueOrDefault("A32")
            sheet.Cell("K14").Value = summary.Items.GetValueOrDefault("A20")
            sheet.Cell("K17").Value = header.TotalCount

            ' The interpolation pads the first part to at least three characters, aligned left.
            ' "123" and "4567" give "〒123-4567", while a first part of "12" becomes "12 " before
            ' the hyphen.
            sheet.Cell("D23").SetValue($"〒{StrFunc.LeftS(header.PostalCode, 3).TrimEnd(),-3}-{StrFunc.MidS(header.PostalCode, 3, 4).TrimEnd()}")
            ' Long text is spread over several cells. Each field passes its own width (80, 30,
            ' 24), and any pieces beyond the listed cells are not written.
            WriteSplitValues(sheet, {"D24", "D25", "D26"}, header.AddrKj, 80)
            sheet.Cell("D28").SetValue(header.JgyoNameKj)
            WriteSplitValues(sheet, {"D30", "D31"}, header.SimeiKj, 30)
            sheet.Cell("D33").SetValue(header.TelNo)
            WriteSplitValues(sheet, {"J30", "J31"}, header.DaikouSimeiKj, 24)

            ClosedXmlFunc.SelectA1Cell(sheet)
            ClosedXmlFunc.SelectFirstSheet(book)
            book.Save()
        End Using

    End Sub

    ''' <summary>
    ''' Zip pairs cells and pieces up to the shorter list, so surplus pieces are dropped and unused
    ''' cells keep their template content.
    ''' </summary>
    Private Shared Sub WriteSplitValues(ByVal sheet As IXLWorksheet, addrs() As String, ByVal text As String, ByVal width As Integer)
        Dim splitText As String() = SjisFunc.SplitText(text, width)

        For Each pair In addrs.Zip(splitText, Function(a, v) New With {.Addr = a, .Value = v})
            sheet.Cell(pair.Addr).SetValue(pair.Value)
        Next

    End Sub

End Class
