Imports BelviVio.Pelnolor.Libs

''' <summary>
''' 加入者異動情報データ (T_IDKT) の CSV フォーマット。ヘッダー行は TdkdDataFormat02 と同じ並び。
''' </summary>
Public Class IdktDataFormat02
    Implements IIdktDataFormat

    ''' <summary>
    ''' Compared with header column 3 in GetHeaderCore; a file whose header holds any other version
    ''' is rejected before its body is read.
    ''' </summary>
    Private Const s_IdktFormatVersion As Int32 = 2

    ''' <summary>
    ''' レコードコード・事業所番号に続くファイル項目の並び (T_IDKT の列名)
    ''' </summary>
    Private Shared ReadOnly s_IdktDataColumnNames As String() = {
        "knyu_no", "simei_kj", "birth_ymd", "sex", "idou_ymd", "n1_idou_jiyu", "n1_base_kyuyo", "n2_idou_jiyu",
        "idou_ymd_teisei", "n1_idou_jiyu_teisei", "n1_base_kyuyo_teisei", "n2_idou_jiyu_teisei", "delflg"}

    ReadOnly Property IdktFormatVersion As Int32 Implements IIdktDataFormat.IdktFormatVersion
        Get
            Return s_IdktFormatVersion
        End Get
    End Property

    ''' <summary>
    ''' Column objects are looked up once by name in s_IdktDataColumnNames order, so the Nth value
    ''' left on each body line goes to the Nth column.
    ''' </summary>
    Public Function Import(filePath As String, errWriter As ErrorLogWriter) As Integer Implements IIdktDataFormat.Import
        Dim dt = PjData.Usr.T_IDKT
        Dim cols = s_IdktDataColumnNames.Select(Function(n) dt.Columns(n)).ToArray()
        ' src is enumerated twice: once by GetHeaderCore for the first line, and again for the
        ' body lines.
        Dim src = CsvReader.Enumerate(filePath)
        ' ヘッダーがない・版が違う場合は、行を追加する前に例外とする
        Me.GetHeaderCore(src)
        ' 先頭のヘッダー行を除き、各行のレコードコードと事業所番号を外す
        Dim bodyValues = src.SkipWhile(Function(l) l.FirstOrDefault() = IdktHeaderInfo.RC_HEADER).Select(Function(l) l.Skip(2))
        Return TdkdIO.InsertIdktData(cols, bodyValues, errWriter)
    End Function

    Public Function GetHeader(filePath As String) As IdktHeaderInfo Implements IIdktDataFormat.GetHeader
        Return Me.GetHeaderCore(CsvReader.Enumerate(filePath))
    End Function

    ''' <summary>
    ''' Only the first line is read. The checks run in a fixed order: header record code, then at
    ''' least 20 columns, then version, and only then are the other fields parsed.
    ''' </summary>
    Private Function GetHeaderCore(csvData_p As IEnumerable(Of IEnumerable(Of String))) As IdktHeaderInfo
        Dim headers = csvData_p.FirstOrDefault()
        ' An empty file, where headers is Nothing, and a first line with another record code both
        ' raise the same no-header exception.
        If headers Is Nothing OrElse headers.FirstOrDefault() <> IdktHeaderInfo.RC_HEADER Then
            Throw New IdktDataHeaderException(String.Format("ファイル内にヘッダー情報が存在しないため、{0}取り込むことができません。", vbCrLf))
        End If

        Dim values = headers.ToArray()
        ' Export writes exactly 20 header fields (indexes 0–19), so a shorter line cannot be a
        ' header written by this format.
        If (values.Length < 20) Then Throw New IdktDataHeaderException("ヘッダー行の列数が不足しています")

        Dim header As New IdktHeaderInfo()
        header.RC = values(0)
        ' The version is checked before the other fields are parsed, so a file of another version
        ' fails with the version message.
        header.IdktFormatVersion = StrFunc.ToNum(values(3), 0)
        If (header.IdktFormatVersion <> IdktFormatVersion) Then
            ' With {1:d2} and {2:d2} the versions are zero-padded: this tool shows 02, and a
            ' version-1 file shows 01.
            Dim msg = String.Format("加入者異動情報データのフォーマットが異なるため取り込むことが{0}できません。{0}{0}" &
                                    " ツール　側フォーマット：{1:d2}{0}" &
                                    " ファイル側フォーマット：{2:d2}{0}",
                                    vbCrLf, IdktFormatVersion, header.IdktFormatVersion)
            Throw New IdktDataVersionException(msg)
        End If
        header.JgyoNo = StrFunc.ToNum(values(1), 0)
        header.IdentNo = StrFunc.ToNum(values(2), 0)
        ' CDate throws on an unparsable date, and that exception is not wrapped in
        ' IdktDataHeaderException.
        header.CreateDate = CDate(values(4))
        header.TotalCount = StrFunc.ToNum(values(5), 0)
        ' When column 6 cannot be read as a boolean, UseN2 defaults to True.
        header.UseN2 = StrFunc.ToBool(values(6), True)
        ' Columns 7–9 and 16–19 are not read, which matches the blank and trailing fields written
        ' by Export.
        header.PostalCode = values(10)
        header.JgyoNameKj = values(11)
        header.AddrKj = values(12)
        header.TelNo = values(13)
        header.SimeiKj = values(14)
        header.DaikouSimeiKj = values(15)
        Return header
    End Function

    Public Function GetSummary(filePath As String) As IdktSummary Implements IIdktDataFormat.GetSummary
        Dim src = CsvReader.Enumerate(filePath)
        ' The summary is built from the first field of every line after the leading header lines.
        Return New IdktSummary(src.Select(Function(l) l.First()).SkipWhile(Function(rc) rc = IdktHeaderInfo.RC_HEADER))
    End Function

    Public Sub Export(filePath As String, idktHeader As IdktHeaderInfo) Implements IIdktDataFormat.Export
        ' Both checks run before the file is created, so a missing header or office number leaves
        ' no file behind.
        If idktHeader Is Nothing Then Throw New ArgumentNullException("idktHeader")

        Dim jgyoNo = PjData.Usr.JgyoNo
        If Not jgyoNo.HasValue Then Throw New ApplicationException("事業所番号が登録されていません")

        ' These are 5 and 7, which are also positions in rowValues because rowValues follows the
        ' same column order.
        Dim IDX_IDOU_JIYU1 = Array.IndexOf(s_IdktDataColumnNames, "n1_idou_jiyu")
        Dim IDX_IDOU_JIYU2 = Array.IndexOf(s_IdktDataColumnNames, "n2_idou_jiyu")
        ' The output file is written in Shift-JIS.
        Using cmd = PjData.Usr.Cmd_T_IDKT_Select(), writer = New CsvWriter(filePath, SjisFunc.GetSjisEncoding())
            With idktHeader
                ' The header line has 20 fields. UseN2 is written as 1 or 0, and fields 7–9 and
                ' 16–18 are blank, matching the indexes GetHeaderCore reads back.
                writer.WriteLine(New Object() {.RC, .JgyoNo, .IdentNo, .IdktFormatVersion, .CreateDate, .TotalCount, If(.UseN2, 1, 0), "", "", "",
                                               .PostalCode, .JgyoNameKj, .AddrKj, .TelNo, .SimeiKj, .DaikouSimeiKj, "", "", "", "E"})
            End With

            Dim idxes As Int32()
            ' A reader is opened only to map column names to ordinals, and it is closed before the
            ' rows are read through cmd.AsEnumerable().
            Using reader = cmd.ExecuteReader()
                idxes = s_IdktDataColumnNames.Select(Function(n) reader.GetOrdinal(n)).ToArray()
            End Using

            For Each values In cmd.AsEnumerable()
                ' Each row is reordered into s_IdktDataColumnNames order, so the blanking and
                ' index lookups below line up.
                Dim rowValues = idxes.Select(Function(i) values(i)).ToArray()
                Dim idouJiyu1 = DbFunc.Nvl(rowValues(IDX_IDOU_JIYU1))
                Dim idouJiyu2 = DbFunc.Nvl(rowValues(IDX_IDOU_JIYU2))
                Dim idktCtl = DataMtn.GetCIdktCtl(idouJiyu1, idouJiyu2)

                ' この異動事由で Ignore, Except の項目は空で出力する
                s_IdktDataColumnNames.WhereIndexes(
                    Function(n) ({IdktCtlCD.Ignore, IdktCtlCD.Except}.Contains(idktCtl.Items.GetValueOrDefault(n)))).
                    ForEach(Sub(i) rowValues(i) = "")

                ' The record code is derived from the same pair of reasons that chose which items
                ' to blank.
                Dim rc = DataMtn.GetRC(idouJiyu1, idouJiyu2)
                If String.IsNullOrEmpty(rc) Then
                    ' The writer is disposed before the delete so the file is no longer held open.
                    ' The partly written file is then removed, so a failed export leaves no
                    ' output.
                    writer.Dispose()
                    IO.File.Delete(filePath)
                    Dim msg = String.Format("レコードコードを取得できないデータがあります。" &
                                            " 第１年金異動事由:'{0}' 第２年金異動事由:'{1}'", idouJiyu1, idouJiyu2)
                    Throw New PelnolorDataException(msg)
                End If
                ' Each body line has 15 fields: record code, office number and the 13 items.
                ' Import drops the first two with Skip(2).
                writer.WriteLine(New Object() {rc, jgyoNo}.Concat(rowValues))
            Next
        End Using
    End Sub

End Class
