' Builds a change-notification workbook that compares two JgyoDataInfo records, putting old and
' new values side by side on a copy of a template. Execute checks the input, copies the template
' to reportPath and calls ExecuteMain. ExecuteMain opens the copy and fills the first sheet. It
' stamps the creation date on every item row, then for each item either writes both values or
' blanks that row's date. It reports whether any item differed. When nothing differed, Execute
' deletes the saved copy and returns False. DateVisible clears one row's date cells and is public,
' so other code can call it.
Imports System.IO
Imports ClosedXML.Excel
Imports BelviVio.Pelnolor.Libs

Public NotInheritable Class ReportJgyo

    Private Sub New()
    End Sub

    ''' <summary>
    ''' 帳票出力
    ''' </summary>
    Public Shared Function Execute(ByVal before As JgyoDataInfo, ByVal after As JgyoDataInfo, ByVal templateBookPath As String, ByVal reportPath As String) As Boolean
        ' FirstChk reads before.JgyoNo and before.HoujinNo ahead of the null checks below. When it
        ' fails, no file is copied and False is returned at once.
        If FirstChk(before) = False Then Return False
        If before Is Nothing Then Throw New ArgumentNullException(NameOf(before))
        If after Is Nothing Then Throw New ArgumentNullException(NameOf(after))
        If String.IsNullOrEmpty(templateBookPath) Then Throw New ArgumentNullException(NameOf(templateBookPath))
        If String.IsNullOrEmpty(reportPath) Then Throw New ArgumentNullException(NameOf(reportPath))

        ' テンプレートブックをコピーする
        File.Copy(templateBookPath, reportPath, True)

        ' ExecuteMain saves the workbook whether or not anything changed. A False result means no
        ' compared pair differed, so the saved copy holds only header data and is removed here.
        If Not ExecuteMain(before, after, reportPath) Then
            ' 何かを出力している時だけ残す
            File.Delete(reportPath)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' 帳票出力メイン処理
    ''' </summary>
    Private Shared Function ExecuteMain(ByVal before As JgyoDataInfo, ByVal after As JgyoDataInfo, ByVal reportPath As String) As Boolean
        ' Check turns True as soon as any before/after pair differs and never turns back. It is
        ' the only value returned, so it alone decides whether Execute keeps the file.
        Dim Check As Boolean = False
        Using book As New XLWorkbook(reportPath, XLEventTracking.Disabled)
            Const SheetNo As Integer = 1
            Dim sheet As IXLWorksheet = book.Worksheet(SheetNo)
            Dim PostalCheck As Boolean = False
            '年月日（年）
            Dim strDate As Date = after.CreateDate
            ' Each part is formatted to a fixed width, so a month of 3 becomes "03" and a day of 5
            ' becomes "05". The cells always receive zero-padded text.
            Dim Year As String = strDate.ToString("yyyy")
            '年月日（月）
            strDate = after.CreateDate
            Dim Month As String = strDate.ToString("MM")
            '年月日（日）
            strDate = after.CreateDate
            Dim Day As String = strDate.ToString("dd")

            '（年月日）（年）＜可変＞
            Dim yearAddr As String
            ' Dates go to all eleven item rows before any comparison. Each unchanged row is
            ' blanked afterwards by DateVisible, so this order must hold or the blanking would be
            ' overwritten.
            Dim yearAddrs As String() = {"AO8", "AO11", "AO14", "AO17", "AO20", "AO23", "AO26", "AO29", "AO32", "AO35", "AO38"}
            For Each yearAddr In yearAddrs
                Dim valAddr As String = "$" + yearAddr
                sheet.Cell(yearAddr).Value = Year
            Next

            '（年月日）（月）＜可変＞
            Dim monthAddr As String
            Dim monthAddrs As String() = {"AR8", "AR11", "AR14", "AR17", "AR20", "AR23", "AR26", "AR29", "AR32", "AR35", "AR38"}
            For Each monthAddr In monthAddrs
                Dim valAddr As String = "$" + monthAddr
                sheet.Cell(monthAddr).Value = Month
            Next

            '（年月日）（日）＜可変＞
            Dim dayAddr As String
            Dim dayAddrs As String() = {"AT8", "AT11", "AT14", "AT17", "AT20", "AT23", "AT26", "AT29", "AT32", "AT35", "AT38"}
            For Each dayAddr In dayAddrs
                Dim valAddr As String = "$" + dayAddr
                sheet.Cell(dayAddr).Value = Day
            Next

            '事業所名［漢字］
            If before.JgyoNameKj <> after.JgyoNameKj Then
                sheet.Cell("I8").Value = before.JgyoNameKj
                sheet.Cell("X8").Value = after.JgyoNameKj
                Check = True
            Else
                DateVisible(sheet, "8")
            End If

            '事業所所在地情報（郵便番号）＜要出力＞
            PostalCheck = False
            If before.PostalCode <> after.PostalCode Then
                ' Each postal code is split into two parts with StrFunc.LeftS and StrFunc.MidS,
                ' and trailing spaces are trimmed. The old parts go to columns J and M, the new
                ' parts to Y and AB.
                sheet.Cell("J11").Value = StrFunc.LeftS(before.PostalCode, 3).TrimEnd()
                sheet.Cell("M11").Value = StrFunc.MidS(before.PostalCode, 3, 4).TrimEnd()
                sheet.Cell("Y11").Value = StrFunc.LeftS(after.PostalCode, 3).TrimEnd()
                sheet.Cell("AB11").Value = StrFunc.MidS(after.PostalCode, 3, 4).TrimEnd()
                PostalCheck = True
                Check = True
            End If

            '事業所所在地情報（住所）
            If before.AddrKj <> after.AddrKj Then
                sheet.Cell("I12").SetValue(before.AddrKj)
                sheet.Cell("X12").SetValue(after.AddrKj)
                PostalCheck = True
                Check = True
            End If
            If PostalCheck = False Then
                DateVisible(sheet, "11")
            End If

            '事業所所在地情報（電話番号）
            If before.TelNo <> after.TelNo Then
                sheet.Cell("I14").SetValue(before.TelNo)
                sheet.Cell("X14").SetValue(after.TelNo)
                Check = True
            Else
                DateVisible(sheet, "14")
            End If

            '人格------------------------------------------------------------


            '氏名［漢字］
            If before.SimeiKj <> after.SimeiKj Then
                sheet.Cell("I17").SetValue(before.SimeiKj)
                sheet.Cell("X17").SetValue(after.SimeiKj)
                Check = True
            Else
                DateVisible(sheet, "17")
            End If

            '住所１＜要出力＞
            PostalCheck = False
            ' The same postal-plus-address pairing is used for rows 20 and 21, which share the
            ' date on row 20.
            If before.JgyoPostalCode <> after.JgyoPostalCode Then
                sheet.Cell("J20").Value = StrFunc.LeftS(before.JgyoPostalCode, 3).TrimEnd()
                sheet.Cell("M20").Value = StrFunc.MidS(before.JgyoPostalCode, 3, 4).TrimEnd()
                sheet.Cell("Y20").Value = StrFunc.LeftS(after.JgyoPostalCode, 3).TrimEnd()
                sheet.Cell("AB20").Value = StrFunc.MidS(after.JgyoPostalCode, 3, 4).TrimEnd()
                PostalCheck = True
                Check = True
            End If

            '住所１
            If before.JgyoAddrKj <> after.JgyoAddrKj Then
                sheet.Cell("I21").SetValue(before.JgyoAddrKj)
                sheet.Cell("X21").SetValue(after.JgyoAddrKj)
                PostalCheck = True
                Check = True
            End If

            If PostalCheck = False Then
                DateVisible(sheet, "20")
            End If


            '代表者氏名［漢字］
            If before.DaikouSimeiKj <> after.DaikouSimeiKj Then
                sheet.Cell("I23").SetValue(before.DaikouSimeiKj)
                sheet.Cell("X23").SetValue(after.DaikouSimeiKj)
                Check = True
            Else
                DateVisible(sheet, "23")
            End If

            '送付先住所情報（郵便番号）＜要出力＞
            PostalCheck = False
            ' The same pairing is used for rows 26 and 27, which share the date on row 26.
            If before.SoufuPostalCode <> after.SoufuPostalCode Then
                sheet.Cell("J26").Value = StrFunc.LeftS(before.SoufuPostalCode, 3).TrimEnd()
                sheet.Cell("M26").Value = StrFunc.MidS(before.SoufuPostalCode, 3, 4).TrimEnd()
                sheet.Cell("Y26").Value = StrFunc.LeftS(after.SoufuPostalCode, 3).TrimEnd()
                sheet.Cell("AB26").Value = StrFunc.MidS(after.SoufuPostalCode, 3, 4).TrimEnd()
                PostalCheck = True
                Check = True
            End If

            '送付先住所情報（住所）
            If before.SoufuAddrKj <> after.SoufuAddrKj Then
                sheet.Cell("I27").SetValue(before.SoufuAddrKj)
                sheet.Cell("X27").SetValue(after.SoufuAddrKj)
                PostalCheck = True
                Check = True
            End If
            If PostalCheck = False Then
                DateVisible(sheet, "26")
            End If

            '決定通知書送付先氏名［漢字］
            If before.KetteiSoufuNameKj <> after.KetteiSoufuNameKj Then
                sheet.Cell("I29").SetValue(before.KetteiSoufuNameKj)
                sheet.Cell("X29").SetValue(after.KetteiSoufuNameKj)
                Check = True
            Else
                DateVisible(sheet, "29")
            End If

            '決定通知書送付先住所情報（郵便番号）＜要出力（再入力する場合のみ）＞
            PostalCheck = False
            ' The same pairing is used for rows 32 and 33, which share the date on row 32.
            If before.KetteiSoufuPostalCode <> after.KetteiSoufuPostalCode Then
                sheet.Cell("J32").Value = StrFunc.LeftS(before.KetteiSoufuPostalCode, 3).TrimEnd()
                sheet.Cell("M32").Value = StrFunc.MidS(before.KetteiSoufuPostalCode, 3, 4).TrimEnd()
                sheet.Cell("Y32").Value = StrFunc.LeftS(after.KetteiSoufuPostalCode, 3).TrimEnd()
                sheet.Cell("AB32").Value = StrFunc.MidS(after.KetteiSoufuPostalCode, 3, 4).TrimEnd()
                PostalCheck = True
                Check = True
            End If

            '決定通知書送付先住所情報（住所）（再入力する場合のみ）
            If before.KetteiSoufuAddrKj <> after.KetteiSoufuAddrKj Then
                sheet.Cell("I33").SetValue(before.KetteiSoufuAddrKj)
                sheet.Cell("X33").SetValue(after.KetteiSoufuAddrKj)
                PostalCheck = True
                Check = True
            End If
            If PostalCheck = False Then
                DateVisible(sheet, "32")
            End If


            '問い合わせ先-----------------------------------------------------------------

            '電話番号
            If before.ToiawaseTelNo <> after.ToiawaseTelNo Then
                sheet.Cell("I35").SetValue(before.ToiawaseTelNo)
                sheet.Cell("X35").SetValue(after.ToiawaseTelNo)
                Check = True
            Else
                DateVisible(sheet, "35")
            End If

            '委任先事務所の名称（漢字）
            If before.ItakuNameKj <> after.ItakuNameKj Then
                sheet.Cell("I38").SetValue(before.ItakuNameKj)
                sheet.Cell("X38").SetValue(after.ItakuNameKj)
                Check = True
            Else
                DateVisible(sheet, "38")
            End If

            Dim n As Integer
            Dim val As String
            n = 1
            '事業所番号＜要出力＞
            Dim vCells As String()
            Dim vCell As String

            Dim Jgyo As String
            vCells = {"V3", "W3", "X3", "Y3"}
            For Each vCell In vCells
                val = "$" + vCell

                ' A number longer than four digits keeps only its last four. For 123456 (length
                ' 6), the index Length-5+n with n from 1 to 4 runs 2..5 and writes 3, 4, 5, 6. A
                ' shorter number is zero-padded, so 42 becomes "0042", and Mid takes characters 1
                ' to 4.
                Select Case after.JgyoNo.ToString().Length
                    Case Is > 4
                        sheet.Cell(vCell).Value = after.JgyoNo.ToString.Substring(after.JgyoNo.ToString.Length - 5 + n, 1)
                    Case Else
                        Jgyo = after.JgyoNo.ToString("0000")
                        sheet.Cell(vCell).Value = Mid(Jgyo, n, 1)
                End Select

                n = n + 1
            Next

            Dim i As Integer
            Dim houjincell As String
            Dim houjinvCells As String()
            Dim houjinvCell As String
            i = 1
            '法人番号＜要出力＞
            houjinvCells = {"X50", "Y50", "Z50", "AA50", "AB50", "AC50", "AD50", "AE50", "AF50", "AG50", "AH50", "AI50", "AJ50"}
            ' Each of the 13 cells gets one character of HoujinNo through 1-based Mid. When
            ' HoujinNo is shorter, Mid returns an empty string past its end, so the remaining
            ' cells are blanked.
            For Each houjinvCell In houjinvCells
                houjincell = "$" + houjinvCell
                sheet.Cell(houjinvCell).Value = Mid(after.HoujinNo, i, 1)
                i = i + 1
            Next

            '所在地＜要出力＞
            sheet.Cell("F43").SetValue(after.AddrKj)
            '名称＜要出力＞
            sheet.Cell("F45").SetValue(after.JgyoNameKj)
            '事業主の氏名＜要出力＞
            sheet.Cell("F47").SetValue(after.SimeiKj)
            '電話番号＜要出力＞
            sheet.Cell("F49").SetValue(after.TelNo)
            ' Rows 43 to 49 above are always filled from after, whether or not anything changed.
            ' These two calls run before Save, so what they set on the sheet and book is saved
            ' with it.
            ClosedXmlFunc.SelectA1Cell(sheet)
            ClosedXmlFunc.SelectFirstSheet(book)
            ' The Using block disposes the workbook after saving, before Execute may delete the
            ' file.
            book.Save()
        End Using

        Return Check
    End Function

    ''' <summary>
    ''' Splits text with SjisFunc.SplitText at the given width and writes the pieces to the cells in
    ''' order. Zip stops at the shorter sequence, so extra pieces are dropped and extra cells keep
    ''' their template content.
    ''' </summary>
    Private Shared Sub WriteSplitValues(ByVal sheet As IXLWorksheet, addrs() As String, ByVal text As String, ByVal width As Integer)
        Dim splitText As String() = SjisFunc.SplitText(text, width)

        For Each pair In addrs.Zip(splitText, Function(a, v) New With {.Addr = a, .Value = v})
            sheet.Cell(pair.Addr).SetValue(pair.Value)
        Next

    End Sub

    ''' <summary>
    ''' Blanks the year, month and day cells in columns AO, AR and AT on the given row. For example,
    ''' "14" clears AO14, AR14 and AT14.
    ''' </summary>
    Public Shared Sub DateVisible(ByVal sheet As ClosedXML.Excel.IXLWorksheet, ByVal range As String)
        sheet.Cell("AO" + range).Value = String.Empty
        sheet.Cell("AR" + range).Value = String.Empty
        sheet.Cell("AT" + range).Value = String.Empty
    End Sub

    ''' <summary>
    ''' Fails when JgyoNo is zero or HoujinNo is Nothing. It reads before directly, so it needs a
    ''' non-Nothing argument.
    ''' </summary>
    Private Shared Function FirstChk(ByVal before As JgyoDataInfo) As Boolean

        If before.JgyoNo = 0 Then Return False
        If before.HoujinNo Is Nothing Then Return False

        Return True
    End Function

End Class
