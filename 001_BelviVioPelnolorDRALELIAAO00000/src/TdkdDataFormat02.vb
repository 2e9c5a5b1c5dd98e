' Reads and writes Shift-JIS CSV files of format version 2: a header line whose first field is the
' header record code, followed by one line per row of the T_TDKD table. Import and GetHeader both
' pass through GetHeaderCore, which rejects a missing header or a different format version before
' any row is used. Export writes the header through ToHeaderValues and then the selected rows.
' GetSummary counts body lines by record code. The shared column list fixes the field order in
' both directions.
Imports System.Data.SQLite
Imports BelviVio.Pelnolor.Controls
Imports BelviVio.Pelnolor.Libs
Imports BelviVio.Pelnolor.UserContents.DataSpec

''' <summary>
''' Thrown when the first CSV line is not a usable header line.
''' </summary>
Public Class TdkdDataHeaderException
    Inherits Global.System.Exception

    Public Sub New(message_p As String)
        MyBase.New(message_p)
    End Sub

    Public Sub New(message_p As String, innerException_p As Global.System.Exception)
        MyBase.New(message_p, innerException_p)
    End Sub
End Class

''' <summary>
''' Thrown when the file's format version differs from the version this class handles.
''' </summary>
Public Class TdkdDataVersionException
    Inherits Global.System.Exception

    Public Sub New(message_p As String)
        MyBase.New(message_p)
    End Sub

    Public Sub New(message_p As String, innerException_p As Global.System.Exception)
        MyBase.New(message_p, innerException_p)
    End Sub
End Class

Public Class TdkdDataFormat02
    Implements ITdkdDataFormat

    Private Const s_TdkdFormatVersion As Int32 = 2
    ''' <summary>
    ''' Field order of a body line after the record code and office number. postal_code appears
    ''' twice because the file splits it into two fields, while the table gets one column.
    ''' </summary>
    Private Shared ReadOnly s_TdkdDataColumnNames As String()

    ReadOnly Property TdkdFormatVersion As Int32 Implements ITdkdDataFormat.TdkdFormatVersion
        Get
            Return s_TdkdFormatVersion
        End Get
    End Property

    Public Sub New()
    End Sub

    Shared Sub New()
        s_TdkdDataColumnNames = {"knyu_no", "simei_kn", "simei_kj", "birth_ymd", "sex", "kiso_nen_no", "kyoju_kbn",
                                 "postal_code", "postal_code", "addr_kn", "addr_kj", "tel_no", "email",
                                 "idou_ymd", "n1_idou_jiyu", "n1_base_kyuyo", "n2_idou_jiyu"}
    End Sub

    Public Function Import(filePath As String, errWriter As ErrorLogWriter) As Integer Implements ITdkdDataFormat.Import
        ' With the list above, iZipCode1 is 7 and iZipCode2 is 8. Looking them up by name keeps
        ' Import in step if the list is reordered.
        Dim iZipCode1 = s_TdkdDataColumnNames.WhereIndexes(
            Function(n) (n = "postal_code")).First()
        Dim iZipCode2 =
            s_TdkdDataColumnNames.WhereIndexes(Function(n) (n = "postal_code")).ElementAt(1)
        ' Drops the second postal code field, turning the 17 file fields into the 16 table values
        ' so they line up with cols.
        Dim xToRowValues =
            Function(items As IEnumerable(Of String)) items.Where(Function(n, idx) (idx <> iZipCode2))
        Dim xReduceZipCode =
            Function(values As IEnumerable(Of String))
                ' Body lines start with the record code and office number, which Export writes
                ' before the columns, so the column values are taken from offset 2.
                Dim data = values.RangeItems(2, s_TdkdDataColumnNames.Length).ToArray()
                ' Rejoins the split postal code. For example, 123 and 4567 become 1234567 in the
                ' first postal field before the second field is dropped.
                data(iZipCode1) = data(iZipCode1) & data(iZipCode2)
                Return xToRowValues(data)
            End Function
        Dim dt = PjData.Usr.T_TDKD
        Dim cols = xToRowValues(s_TdkdDataColumnNames).
            Select(Function(n) dt.Columns(n)).
            ToArray()
        Dim src = CsvReader.Enumerate(filePath, SjisFunc.GetSjisEncoding())
        ' Called before the body is read, so a missing header or a wrong version throws before any
        ' row is inserted.
        Dim header = GetHeaderCore(src)
        ' Skips only leading header lines. A later line with the header code is passed on as data.
        Dim bodySrc = src.SkipWhile(Function(l) l.FirstOrDefault() = TdkdHeaderInfo.RC_HEADER)
        Dim bodyValues = bodySrc.Select(xReduceZipCode)
        Return TdkdIO.InsertTdkdData(cols, bodyValues, errWriter)
    End Function

    Public Function GetHeader(filePath As String) As TdkdHeaderInfo Implements ITdkdDataFormat.GetHeader
        Return Me.GetHeaderCore(CsvReader.Enumerate(filePath, SjisFunc.GetSjisEncoding()))
    End Function

    ''' <summary>
    ''' Header fields by position: 0 record code, 1 office number, 2 ident number, 3 format version,
    ''' 4 creation date, 5 total count, 6 UseN2 flag, and 10 to 15 office details. ToHeaderValues
    ''' writes the same layout.
    ''' </summary>
    Private Function GetHeaderCore(csvData_p As IEnumerable(Of IEnumerable(Of String))) As TdkdHeaderInfo
        Dim headers = csvData_p.FirstOrDefault()
        ' An empty file and a first field other than the header code both count as no header.
        Dim hasHeader As Boolean = headers IsNot Nothing AndAlso headers.FirstOrDefault() = TdkdHeaderInfo.RC_HEADER
        If Not hasHeader Then
            Throw New TdkdDataHeaderException(String.Format("ファイル内にヘッダー情報が存在しないため、{0}取り込むことができません。", vbCrLf))
        End If

        Dim values = headers.ToArray()
        Dim header As New TdkdHeaderInfo()

        ' ToHeaderValues writes exactly 20 fields, so a shorter line cannot be a header of this
        ' layout.
        If (values.Length < 20) Then Throw New TdkdDataHeaderException("ヘッダー行の列数が不足しています")
        header.RC = values(0)
        If header.RC <> TdkdHeaderInfo.RC_HEADER Then Throw New TdkdDataHeaderException("ヘッダー行が見つかりません")
        ' An unparsable version becomes 0 and therefore fails the check below.
        header.TdkdFormatVersion = StrFunc.ToNum(values(3), 0)
        If (header.TdkdFormatVersion <> TdkdFormatVersion) Then
            ' Versions are shown two digits wide, for example tool 02 against file 01.
            Dim msg = String.Format("適用届出データのフォーマットが異なるため取り込むことが{0}できません。{0}{0}" & _
                                    " ツール　側フォーマット：{1:d2}{0}" & _
                                    " ファイル側フォーマット：{2:d2}{0}", _
                                    vbCrLf, TdkdFormatVersion, header.TdkdFormatVersion)
            Throw New TdkdDataVersionException(msg)
        Else
            header.JgyoNo = StrFunc.ToNum(values(1), 0)
            header.IdentNo = StrFunc.ToNum(values(2), 0)
            header.CreateDate = CDate(values(4))
            header.TotalCount = StrFunc.ToNum(values(5), 0)
            header.UseN2 = StrFunc.ToBool(values(6), True)
            header.PostalCode = values(10)
            header.JgyoNameKj = values(11)
            header.AddrKj = values(12)
            header.TelNo = values(13)
            header.SimeiKj = values(14)
            header.DaikouSimeiKj = values(15)
        End If
        Return header
    End Function

    ''' <summary>
    ''' Counts body lines by their first field after skipping leading header lines. The header
    ''' itself is not validated here.
    ''' </summary>
    Public Function GetSummary(filePath As String) As TdkdSummary Implements ITdkdDataFormat.GetSummary
        Dim src = CsvReader.Enumerate(filePath, SjisFunc.GetSjisEncoding())
        Dim r = src.Select(Function(l) l.First()).SkipWhile(Function(rc) rc = TdkdHeaderInfo.RC_HEADER)
        Return New TdkdSummary(r)
    End Function

    ''' <summary>
    ''' Writes the header line first, then one line per selected row. If any row yields no record
    ''' code, the partial file is deleted and an exception is thrown.
    ''' </summary>
    Public Sub Export(filePath As String, tdkdHeader As TdkdHeaderInfo) Implements ITdkdDataFormat.Export
        If tdkdHeader Is Nothing Then Throw New ArgumentNullException("tdkdHeader")

        ' The office number on body lines comes from the user data, not from tdkdHeader.JgyoNo.
        Dim jgyoNo = PjData.Usr.JgyoNo
        If Not jgyoNo.HasValue Then Throw New ApplicationException("事業所番号が登録されていません")

        Dim IDX_IDOU_JIYU1 = s_TdkdDataColumnNames.WhereIndexes(Function(n) (n = "n1_idou_jiyu")).First()
        Dim IDX_IDOU_JIYU2 = s_TdkdDataColumnNames.WhereIndexes(Function(n) n = "n2_idou_jiyu").First()
        Dim IDX_POST_CODE_L = s_TdkdDataColumnNames.WhereIndexes(Function(n) n = "postal_code").First()
        Dim IDX_POST_CODE_R = s_TdkdDataColumnNames.WhereIndexes(Function(n) (n = "postal_code")).ElementAt(1)
        Dim BR_CD = "0"
        Using cmd = PjData.Usr.Cmd_T_TDKD_Select(), writer = New CsvWriter(filePath, SjisFunc.GetSjisEncoding())
            writer.WriteLine(Me.ToHeaderValues(tdkdHeader))

            Dim idxes As Int32()
            ' A reader is opened only to map column names to ordinals. It is closed before the
            ' rows are enumerated again from the command.
            Using reader = cmd.ExecuteReader()
                idxes = s_TdkdDataColumnNames.Select(Function(n) reader.GetOrdinal(n)).ToArray()
            End Using

            For Each values In cmd.AsEnumerable()
                Dim rowValues = idxes.Select(Function(i) values(i)).ToArray()
                Dim idouJiyu1 = DbFunc.Nvl(rowValues(IDX_IDOU_JIYU1))
                Dim idouJiyu2 = DbFunc.Nvl(rowValues(IDX_IDOU_JIYU2))
                ' Splits the stored postal code into the two file fields: the first three
                ' characters, and the part MidS takes with start 3 and length 4. Import
                ' concatenates them back.
                rowValues(IDX_POST_CODE_L) = StrFunc.LeftS(rowValues(IDX_POST_CODE_L).ToString(), 3).TrimEnd()
                rowValues(IDX_POST_CODE_R) = StrFunc.MidS(rowValues(IDX_POST_CODE_R).ToString(), 3, 4).TrimEnd()
                Dim tdkdCtl = DataMtn.GetCTdkdCtl(idouJiyu1, idouJiyu2)

                ' Fields whose control code for this pair of change reasons is Ignore or Except
                ' are written empty, keeping the field count fixed.
                Dim idxes2 = s_TdkdDataColumnNames.WhereIndexes(
                    Function(n) ({TdkdControlCode.Ignore, TdkdControlCode.Except}.Contains(tdkdCtl.Items.GetValueOrDefault(n))))
                idxes2.ForEach(Sub(i) rowValues(i) = "")

                Dim rc = DataMtn.GetRC(idouJiyu1, idouJiyu2)
                If String.IsNullOrEmpty(rc) Then
                    ' The writer is disposed first so the file is no longer held open when it is
                    ' deleted.
                    writer.Dispose()
                    IO.File.Delete(filePath)
                    Dim msg = String.Format("レコードコードを取得できないデータがあります。" & _
                                            " 第１年金異動事由:'{0}' 第２年金異動事由:'{1}'", idouJiyu1, idouJiyu2)
                    Throw New PelnolorDataException(msg)
                Else
                    ' A body line is the record code, the office number, the 17 column values and
                    ' the trailing 0 code, giving 20 fields, the same width as the header.
                    Dim lineValues = New Object() {rc, jgyoNo}.Concat(rowValues).Concat(New Object() {BR_CD})
                    writer.WriteLine(lineValues)
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Builds the fixed 20-field layout that GetHeaderCore reads back. Positions 7 to 9 and 16 to
    ''' 18 are blank and are not read, and the last field is E.
    ''' </summary>
    Private Function ToHeaderValues(tdkdHeader As TdkdHeaderInfo) As IEnumerable(Of Object)
        Dim ret As New List(Of Object)()

        ret.Add(tdkdHeader.RC)
        ret.Add(tdkdHeader.JgyoNo)
        ret.Add(tdkdHeader.IdentNo)
        ret.Add(tdkdHeader.TdkdFormatVersion)
        ret.Add(tdkdHeader.CreateDate)
        ret.Add(tdkdHeader.TotalCount)
        ' Written as 1 or 0, which GetHeaderCore reads back with ToBool.
        ret.Add(If(tdkdHeader.UseN2, 1, 0))
        ret.Add("")
        ret.Add("")
        ret.Add("")
        ret.Add(tdkdHeader.PostalCode)
        ret.Add(tdkdHeader.JgyoNameKj)
        ret.Add(tdkdHeader.AddrKj)
        ret.Add(tdkdHeader.TelNo)
        ret.Add(tdkdHeader.SimeiKj)
        ret.Add(tdkdHeader.DaikouSimeiKj)
        ret.Add("")
        ret.Add("")
        ret.Add("")
        ret.Add("E")
        Return ret
    End Function
End Class
