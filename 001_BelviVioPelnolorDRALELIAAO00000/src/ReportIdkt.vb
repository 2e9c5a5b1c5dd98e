' Fills a copy of an Excel template with one block per row returned by a database command, placing
' four rows on each sheet. Execute copies the template to the report path. ExecuteMain then trims
' unneeded sheets through DeleteSheets and maps column names to reader ordinals. For each row it
' writes the header and a nine-row block, and the reason code chooses which columns receive the
' dates, amounts or names. GetIndex must set the IDX_ fields before any row is read, and
' DeleteSheets opens and saves the file before ExecuteMain opens it again.
Imports ClosedXML.Excel
Imports System.IO
Imports BelviVio.Pelnolor.Libs
Public NotInheritable Class ReportIdkt

  ''' <summary>
  ''' The order of these names fixes the order of each per-row array d, and every name must exist in
  ''' the query result or GetOrdinal fails.
  ''' </summary>
  Private Shared ReadOnly s_IdktdataColumnNames As String() = {
    "knyu_no", "simei_kj", "birth_ymd", "sex", "idou_ymd", "n1_idou_jiyu", "n1_base_kyuyo",
    "n2_idou_jiyu", "idou_ymd_teisei", "n1_idou_jiyu_teisei", "n1_base_kyuyo_teisei", "n2_idou_jiyu_teisei", "delflg"
  }

  ''' <summary>
  ''' Each IDX_ field holds a position in s_IdktdataColumnNames, so d(IDX_SEX) is d(3), the sex
  ''' value.
  ''' </summary>
  Private Shared IDX_KNYU_NO As Integer ' 組合員番号
  Private Shared IDX_SIMEI_KJ As Integer ' 組合員名
  Private Shared IDX_BIRTH_YMD As Integer ' 生年月日
  Private Shared IDX_SEX As Integer ' 性別
  Private Shared IDX_IDOU_YMD As Integer ' 異動年月日
  Private Shared IDX_N1_IDOU_JIYU As Integer ' 第1老取異動事由コード
  Private Shared IDX_N1_BASE_KYUYO As Integer ' 第1老取算定基礎臨時給付金額
  Private Shared IDX_N2_IDOU_JIYU As Integer ' 第2老取異動事由コード
  Private Shared IDX_IDOU_YMD_TEISEI As Integer ' 異動年月日訂正
  Private Shared IDX_N1_IDOU_JIYU_TEISEI As Integer ' 第1老取異動事由コード訂正
  Private Shared IDX_N1_BASE_KYUYO_TEISEI As Integer ' 金額訂正
  Private Shared IDX_N2_IDOU_JIYU_TEISEI As Integer ' 第2老取異動事由コード訂正
  Private Shared IDX_DELFLG As Integer ' チェック済フラグ

  ''' <summary>
  ''' All members are Shared, so no instance is ever created.
  ''' </summary>
  Private Sub New()
  End Sub


  ''' <summary>
  ''' The template is copied over any existing file at reportPath first, because both DeleteSheets
  ''' and ExecuteMain open reportPath itself.
  ''' </summary>
  Public Shared Sub Execute(ByVal header As IdktHeaderInfo, ByVal templateBookPath As String, ByVal reportPath As String)
    If header Is Nothing Then Throw New ArgumentNullException("header")
    If String.IsNullOrEmpty(templateBookPath) Then Throw New ArgumentNullException("templateBookPath")
    If String.IsNullOrEmpty(reportPath) Then Throw New ArgumentNullException("reportPath")

    File.Copy(templateBookPath, reportPath, True)
    ExecuteMain(header, reportPath)

  End Sub

  Private Shared Sub ExecuteMain(ByVal header As IdktHeaderInfo, ByVal reportPath As String)

    ' Base rows for the first block on a sheet, offset by increase for later blocks.
    Dim refPos As Integer = 7 '------（1人目） 組合員番号の内容行　1から始まる
    Dim nameRefPos As Integer = 8 '--（1人目） 組合員名の内容行　1から始まる
    Dim simeiPos As Integer = 9 '----（1人目） 生年月日、性別の内容行　1から始まる
    Dim shuseiRefPos As Integer = 11 '（1人目） 修正後の内容行　1から始まる
    Dim retaPos As Integer = 12 '----（1人目） 異動事由の内容行1 　1から始まる
    Dim retaRefPos As Integer = 13 '（1人目） 異動事由の内容行2　　1から始まる
    ' Because & binds looser than +, "C" & refPos + increase becomes "C" & (7 + 9) = "C16" for the
    ' second block.
    Dim increase As Double = 0 '（2人目） 行増加数 0から　n+９する
    ' count is the block number on the current sheet, and at 5 the loop moves to the next sheet.
    Dim count As Integer = 1 '------------（複数シート） 人数カウント 1行目から
    Dim sheetCount As Integer = 1 '------（複数シート） シート数　1から

    Using cmd = PjData.Usr.Cmd_T_IDKT_Select()
      ' The IDX_ fields must be filled before d is indexed below.
      GetIndex()
      Dim columns As Integer()
      ' The reader is opened only to map each name to its ordinal, and it is closed before the
      ' same command is enumerated for rows.
      Using reader = cmd.ExecuteReader()
        columns = s_IdktdataColumnNames.
          Select(Function(n) reader.GetOrdinal(n)).ToArray()
      End Using

      ' Runs before the workbook below is opened so that this workbook sees the trimmed sheet set.
      DeleteSheets(reportPath)
      Using wbook As New XLWorkbook(reportPath, XLEventTracking.Disabled)
        Dim sheet As IXLWorksheet = wbook.Worksheet(1)
        For Each data As Object() In cmd.AsEnumerable()

          ' After four blocks the next sheet is taken by position, so the template must hold
          ' enough sheets in order, and block offsets restart at the top.
          If count = 5 Then
            sheetCount += 1
            count = 1
            increase = 0
            sheet = wbook.Worksheet(sheetCount)

          End If
          '各シートの同じ個所にheaderを書き込む
          WriteHeader(header, sheet)

          ' Reorders the raw row from reader-ordinal order into name order.
          Dim d = columns.
          Select(Function(i) data(i)).ToArray()

          Dim n1_idou As String = DbFunc.Nvl(d(IDX_N1_IDOU_JIYU))
          Dim n2_idou As String = DbFunc.Nvl(d(IDX_N2_IDOU_JIYU))

          Dim n1_idou_tei As String = DbFunc.Nvl(d(IDX_N1_IDOU_JIYU_TEISEI))
          Dim n2_idou_tei As String = DbFunc.Nvl(d(IDX_N2_IDOU_JIYU_TEISEI))
          Dim sex As String = DbFunc.Nvl(d(IDX_SEX))

          '組合員番号を書き込み
          sheet.Cell("C" & refPos + increase).SetValue(d(IDX_KNYU_NO))
          '組合員名を書き込み
          sheet.Cell("C" & simeiPos + increase).SetValue(d(IDX_SIMEI_KJ))
          '生年月日を書き込み
          sheet.Cell("C" & retaRefPos + increase).Value = GetSeirekiY(d(IDX_BIRTH_YMD).ToString)
          sheet.Cell("G" & retaRefPos + increase).Value = GetSeirekiM(d(IDX_BIRTH_YMD).ToString)
          sheet.Cell("J" & retaRefPos + increase).Value = GetSeirekiD(d(IDX_BIRTH_YMD).ToString)
          '性別を書き込み
          If sex = "5" Then
            ' Sex code 5 and code 6 each get a fixed label, and any other value clears the cell.
            sheet.Cell("M" & retaPos + increase).Value = "男性"
          ElseIf sex = "6" Then
            sheet.Cell("M" & retaPos + increase).Value = "女性"
          Else
            sheet.Cell("M" & retaPos + increase).Value = String.Empty
          End If
          Dim n1_base_kyuyo As String
          Dim n2_base_kyuyo As String
          Dim puc As New ArrayList
          ' n1_base_kyuyo becomes the reason before correction and n2_base_kyuyo the corrected
          ' reason, each taking the first code and falling back to the second when it is empty.
          ' For example, n1_idou "" and n2_idou "42" give 42.
          n1_base_kyuyo = n1_idou
          n2_base_kyuyo = n1_idou_tei
          If n1_base_kyuyo = String.Empty Then
            n1_base_kyuyo = n2_idou
          End If
          If n2_base_kyuyo = String.Empty Then
            n2_base_kyuyo = n2_idou_tei
          End If

          Dim idou1 As String = n1_base_kyuyo

          ' Slots are: 0 which-pension marker, 1 to 3 year/month/day, 4 amount or reason name, 5
          ' check flag. An empty slot means that layout has no such column.
          Select Case idou1
            Case "11", "13"
              puc = New ArrayList From {"R", "V", "AA", "AC", "AE", ""}
            Case "40", "42", "43", "44", "45", "46", "47", "48"
              puc = New ArrayList From {"AI", "AM", "AR", "AT", "AV", "DD"}
            Case "31", "32"
              puc = New ArrayList From {"", "AY", "BD", "BF", "BH", ""}
            Case Else
              puc = New ArrayList From {"", "", "", "", "", ""}
          End Select

          '事由1が空か
          If puc(0).ToString() <> String.Empty Then
            '訂正が有るかを確認
            '左記は事由1列に対して行う
            If Not (n1_idou = String.Empty Or n2_idou = String.Empty) Then
              ' The marker shows both, first or second depending on which uncorrected codes are
              ' non-empty, and it is left blank when both are empty.
              sheet.Cell(puc(0).ToString & nameRefPos + increase).Value = "両 方"
            ElseIf n1_idou <> String.Empty Then
              sheet.Cell(puc(0).ToString & nameRefPos + increase).Value = "第1年金"
            ElseIf n2_idou <> String.Empty Then
              sheet.Cell(puc(0).ToString & nameRefPos + increase).Value = "第2年金"
            End If


            '左記は事由2列に対して行う
            If Not (n1_idou_tei = String.Empty Or n2_idou_tei = String.Empty) Then
              ' Same rule applied to the corrected codes on the corrected row.
              sheet.Cell(puc(0).ToString & shuseiRefPos + increase).Value = "両 方"
            ElseIf n1_idou_tei <> String.Empty Then
              sheet.Cell(puc(0).ToString & shuseiRefPos + increase).Value = "第1年金"
            ElseIf n2_idou_tei <> String.Empty Then
              sheet.Cell(puc(0).ToString & shuseiRefPos + increase).Value = "第2年金"
            End If

          End If
          ' Reasons outside the three layouts have no columns for the date, amount or reason name.
          If puc(1).ToString() <> String.Empty Then
            '異動年月日を書き込み
            sheet.Cell(puc(1).ToString & simeiPos + increase).Value = GetSeirekiY(d(IDX_IDOU_YMD).ToString)
            ' Uncorrected dates go on the simeiPos row and corrected dates on the retaPos row.
            sheet.Cell(puc(2).ToString & simeiPos + increase).Value = GetSeirekiM(d(IDX_IDOU_YMD).ToString)
            sheet.Cell(puc(3).ToString & simeiPos + increase).Value = GetSeirekiD(d(IDX_IDOU_YMD).ToString)

            '訂正後 異動年月日の書込
            sheet.Cell(puc(1).ToString & retaPos + increase).Value = GetSeirekiY(d(IDX_IDOU_YMD_TEISEI).ToString)
            sheet.Cell(puc(2).ToString & retaPos + increase).Value = GetSeirekiM(d(IDX_IDOU_YMD_TEISEI).ToString)
            sheet.Cell(puc(3).ToString & retaPos + increase).Value = GetSeirekiD(d(IDX_IDOU_YMD_TEISEI).ToString)
            ' AE and BH belong to the 11/13 and 31/32 layouts, which show amounts, while the 40–48
            ' layout shows reason names.
            If puc(4).ToString() = "AE" Or puc(4).ToString() = "BH" Then
              sheet.Cell(puc(4).ToString & nameRefPos + increase).Value = d(IDX_N1_BASE_KYUYO).ToString
              sheet.Cell(puc(4).ToString & shuseiRefPos + increase).Value = d(IDX_N1_BASE_KYUYO_TEISEI).ToString

            Else
              ' Only the first matching name is written, so each code needs at least one name row
              ' or goal(0) is out of range.
              Dim goal As String() = GetJiyuNm(n1_base_kyuyo)
              Dim goal2 As String() = GetJiyuNm(n2_base_kyuyo)
              sheet.Cell(puc(4).ToString & nameRefPos + increase).Value = goal(0)
              sheet.Cell(puc(4).ToString & shuseiRefPos + increase).Value = goal2(0)
            End If
          End If

          ' Only the 40–48 layout has a flag column (DD), which gets the text TRUE when delflg is
          ' "1".
          If puc(5).ToString() <> String.Empty Then
            If d(IDX_DELFLG).ToString() = "1" Then
              sheet.Cell(puc(5).ToString & shuseiRefPos + increase).Value = "TRUE"
            Else
              sheet.Cell(puc(5).ToString & shuseiRefPos + increase).Value = "FALSE"
            End If

          End If

          '足し算
          increase += 9
          ' Each block takes nine rows.
          count += 1
        Next

        ' Only the last sheet written gets A1 selected.
        ClosedXmlFunc.SelectA1Cell(sheet)

        ClosedXmlFunc.SelectFirstSheet(wbook)
        wbook.Save()
      End Using

    End Using

    Return

  End Sub

  Private Shared Sub WriteSplitValues(ByVal sheet As IXLWorksheet, ByVal addrs As String(), ByVal text As String, ByVal width As Integer)


    ' Zip pairs addresses with pieces and stops at the shorter sequence, so surplus pieces or
    ' addresses are ignored.
    Dim splitedText As String() = SjisFunc.SplitText(text, width)

    For Each p In addrs.Zip(splitedText, Function(a, v) New With {.Addr = a, .Value = v})

      sheet.Cell(p.Addr).SetValue(p.Value)
    Next
  End Sub

  Private Shared Sub GetIndex()
    ' Each call takes the first index whose name matches, which is the array position because the
    ' names are unique.
    IDX_KNYU_NO = s_IdktdataColumnNames.WhereIndexes(Function(n) n = "knyu_no").First()
    IDX_SIMEI_KJ = s_IdktdataColumnNames.WhereIndexes(Function(n) n = "simei_kj").First()
    IDX_BIRTH_YMD = s_IdktdataColumnNames.WhereIndexes(Function(n) n = "birth_ymd").First()
    IDX_SEX = s_IdktdataColumnNames.WhereIndexes(Function(n) n = "sex").First()
    IDX_IDOU_YMD = s_IdktdataColumnNames.WhereIndexes(Function(n) n = "idou_ymd").First()
    IDX_N1_IDOU_JIYU = s_IdktdataColumnNames.WhereIndexes(Function(n) n = "n1_idou_jiyu").First()
    IDX_N1_BASE_KYUYO = s_IdktdataColumnNames.WhereIndexes(Function(n) n = "n1_base_kyuyo").First()
    IDX_N2_IDOU_JIYU = s_IdktdataColumnNames.WhereIndexes(Function(n) n = "n2_idou_jiyu").First()
    IDX_IDOU_YMD_TEISEI = s_IdktdataColumnNames.WhereIndexes(Function(n) n = "idou_ymd_teisei").First()
    IDX_N1_IDOU_JIYU_TEISEI = s_IdktdataColumnNames.WhereIndexes(Function(n) n = "n1_idou_jiyu_teisei").First()
    IDX_N1_BASE_KYUYO_TEISEI = s_IdktdataColumnNames.WhereIndexes(Function(n) n = "n1_base_kyuyo_teisei").First()
    IDX_N2_IDOU_JIYU_TEISEI = s_IdktdataColumnNames.WhereIndexes(Function(n) n = "n2_idou_jiyu_teisei").First()
    IDX_DELFLG = s_IdktdataColumnNames.WhereIndexes(Function(n) n = "delflg").First()
  End Sub

  ''' <summary>
  ''' 帳票のヘッダを埋める
  ''' </summary>
  ''' <param name="header">ヘッダー情報</param>
  ''' <param name="sheet">受け取っている書式</param>
  Private Shared Sub WriteHeader(ByVal header As IdktHeaderInfo, ByVal sheet As IXLWorksheet)

    ' These four cells each receive one digit of JgyoNo.
    Dim addresses As String() = {"C3", "E3", "G3", "I3"}
    Dim cnt As Integer = 1
    For Each ad In addresses

      Dim help As String = "$" + ad
      ' For longer numbers the last four digits are taken. For example, 123456 has length 6, so
      ' offsets 2 to 5 give 3, 4, 5, 6.
      Select Case header.JgyoNo.ToString().Length
        Case Is > 4
          sheet.Cell(ad).Value = header.JgyoNo.ToString().Substring(header.JgyoNo.ToString().Length - 5 + cnt, 1)
        Case Else
          ' Shorter numbers are zero-padded, so 42 becomes "0042" and Mid reads one 1-based
          ' character per cell.
          sheet.Cell(ad).Value = Mid(header.JgyoNo.ToString("0000"), cnt, 1)
      End Select
      cnt += 1
    Next
    '          事業所住所
    sheet.Cell("H42").SetValue(header.AddrKj)
    '          組合名称
    sheet.Cell("H44").SetValue(header.JgyoNameKj)
    '          事業所名称
    sheet.Cell("H46").SetValue(header.SimeiKj)
    '          事業所電話番号
    sheet.Cell("H48").SetValue(header.TelNo)


  End Sub
  ''' <summary>
  ''' 使わないシートを削除する
  ''' </summary>
  Private Shared Sub DeleteSheets(ByVal reportPath As String)
    Dim SAKUIN_MAX As Integer
    Using wbook As New XLWorkbook(reportPath, XLEventTracking.Disabled)

      Using cmd = PjData.Usr.Cmd_T_IDKT_Select_Cnt()
        ' ExecuteScalar's count must match the rows enumerated in ExecuteMain, or blocks and
        ' sheets disagree.
        SAKUIN_MAX = CInt(cmd.ExecuteScalar())
        ' The needed sheet count is rows divided by four, rounded up; for example 9 rows give
        ' floor(8/4)+1 = 3 sheets. With no rows the first sheet stays, so the report is empty.
        SAKUIN_MAX = Math.Max(1, CInt(Math.Floor((SAKUIN_MAX - 1) / 4) + 1))
      End Using

      ' The upper bound is read once before deletion, and sheets are removed by the name BOX用n, so
      ' the template must name them that way.
      For i As Integer = SAKUIN_MAX + 1 To wbook.Worksheets.Count
        wbook.Worksheet("BOX用" & i).Delete()
      Next

      wbook.Save()
    End Using
  End Sub

  ''' <summary>
  ''' 異動事由から名称を取得
  ''' </summary>
  ''' <param name="jiyu">異動事由</param>
  ''' <returns></returns>
  Private Shared Function GetJiyuNm(ByVal jiyu As String) As String()
    ' Matches current rows of the reason table on idou_jiyu and returns every name found, in table
    ' order.
    Return PjData.Sys.T_IDOU_JIYU.AsCurrentRows().
      Where(Function(r) CStr(r("idou_jiyu")) = jiyu).
      Select(Function(r) r.Field(Of String)(SystemDataStore.Consts.FLD_IDOU_NAME)).
      ToArray()

  End Function
  ''' <summary>
  ''' 西暦の年を取得する
  ''' </summary>
  ''' <param name="value">日付</param>
  ''' <returns></returns>
  Private Shared Function GetSeirekiY(ByVal value As String) As String

    ' The year is the first four characters, with trailing blanks trimmed.
    Return StrFunc.LeftS(value, 4).TrimEnd()

  End Function
  ''' <summary>
  ''' 西暦の月を取得する
  ''' </summary>
  ''' <param name="value">日付</param>
  ''' <returns></returns>
  Private Shared Function GetSeirekiM(ByVal value As String) As String

    ' The two characters after the four-character year, with trailing blanks trimmed.
    Return StrFunc.MidS(value, 4, 2).TrimEnd()

  End Function

  ''' <summary>
  ''' 西暦の日を取得する
  ''' </summary>
  ''' <param name="value">日付</param>
  ''' <returns></returns>
  Private Shared Function GetSeirekiD(ByVal value As String) As String

    ' The two characters after year and month, with trailing blanks trimmed.
    Return StrFunc.MidS(value, 6, 2).TrimEnd()

  End Function
End Class
