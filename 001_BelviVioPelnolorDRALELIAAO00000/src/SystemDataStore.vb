' Keeps the program's system data (code tables, item-control tables per ID and key/value settings)
' in one ADO.NET DataSet that is stored as a single XML file. A constructor either builds the
' schema with seed rows and writes it to the given path at once, or reads the file's stored
' version with XDocument and then loads the rows into the same schema with ReadXml. NewDataSet
' defines every table, primary key and relation, and InsertData fills them in parent-before-child
' order. Callers reach the tables through read-only properties, or get sorted and filtered
' DataViews of the code tables from NewCodeView. Save writes the whole DataSet back to the path
' given at construction.
Imports System.Xml.Linq
Imports NLCmnFuncs
Imports NLCmnUtils
Imports BelviVio.Pelnolor
Imports BelviVio.Pelnolor.Libs.StrFunc

''' <summary>
''' システムデータ
''' </summary>
Public Class SystemDataStore
    Implements IDisposable

    ' IDisposable
    Private m_IsDisposed As Boolean

    ''' <summary>
    ''' Holds the whole system data. Every table property and NewCodeView read from it, and Save
    ''' writes it out, so it must carry the schema from NewDataSet before any of them is used.
    ''' </summary>
    Private m_Ds As System.Data.DataSet
    ''' <summary>
    ''' Path given at construction. Save always writes back to this same file, and the create path
    ''' writes it during construction.
    ''' </summary>
    Private m_FilePath As String

    ' ########  コンストラクタ・デストラクタ  ########

    ''' <summary>
    ''' コンストラクタ。
    ''' </summary>
    ''' <param name="filePath_p">システムデータ ファイルパス</param>
    Public Sub New(ByVal filePath_p As String)

        ' Opens an existing file. The version check and the schema-bound read both run, and a
        ' missing file surfaces as IO.FileNotFoundException.
        Me.New(filePath_p, False)

    End Sub

    ''' <summary>
    ''' コンストラクタ。
    ''' </summary>
    ''' <param name="filePath_p">システムデータ ファイルパス</param>
    ''' <param name="create">新規作成する場合 True</param>
    Public Sub New(ByVal filePath_p As String, ByVal create As Boolean)

        ' プロパティの設定
        Me.m_FilePath = filePath_p

        ' With create True the file is neither read nor version-checked. A fresh DataSet with seed
        ' rows, including the current version properties, is written to the path and replaces any
        ' file already there.
        If create Then
            ' Dataset 作成
            Me.m_Ds = SystemDataStore.NewDataSetWithData()
            ' Saving at once means the file exists and carries the current version keys, so a
            ' later New(path) on the same path passes CheckVersion.
            Me.Save()
        Else
            ' ファイルからバージョン取り出し
            CheckVersion(filePath_p)

            ' Dataset 作成 ＆ ファイルから読込
            Dim ds = SystemDataStore.NewDataSet()
            ' The schema is built first, so ReadXml fills the typed columns, keys and relations
            ' that NewDataSet defines. Otherwise it would have to infer them from the file.
            ds.ReadXml(filePath_p)    ' 定義 => 読込

            ' The field is set only after the read has finished. An exception from ReadXml
            ' propagates out of the constructor before m_Ds is assigned.
            Me.m_Ds = ds

        End If

    End Sub

    ''' <summary>
    ''' バージョンのチェック
    ''' </summary>
    ''' <param name="filePath_p">システムデータ ファイルパス</param>
    Private Sub CheckVersion(ByVal filePath_p As String)

        ' ファイルのバージョンを取り出し
        Dim version As Tuple(Of Integer?, Integer?)
        ' GetVersionFromXml can fail in several ways: a missing file, XML that won't parse, a
        ' missing root element, or a T_PROP element without a section or key attribute. The last
        ' two surface as NullReferenceException.
        Try
            version = GetVersionFromXml(filePath_p)
        Catch ex As IO.FileNotFoundException
            ' The missing-file case is rethrown unchanged, so callers can tell it apart from a
            ' file that exists but cannot be read.
            Throw
        Catch ex As Exception
            ' Every other failure becomes one ApplicationException, with the original exception
            ' kept as its InnerException.
            Throw New ApplicationException("システムデータからバージョン情報を取得できませんでした。", ex)
        End Try

        With version
            ' Both numbers must be present. If GetVersionFromXml yields no value for either of
            ' them, for example because the entry is absent, loading stops here even when the rest
            ' of the data is intact.
            If Not (.Item1.HasValue AndAlso .Item2.HasValue) Then
                Throw New ApplicationException("システムデータにバージョン情報が含まれていません。")
            End If
            ' Only the major number is compared. The minor number must exist, but any value is
            ' accepted. Example: with DSysVersionMajor 5, a file holding 5 and 0 loads, while a
            ' file holding 4 and 1 is rejected.
            If .Item1 <> Consts.DSysVersionMajor Then
                Dim msg_ As String = String.Format("[システムデータ バージョンエラー]{0} " &
                                                 "システムデータが取扱対象外のバージョンです。{0} " &
                                                 "　取扱バージョン　: {1:d2} - {2:d2}{0} " &
                                                 "　現在のバージョン: {3:d2} - {4:d2}{0}{0} " &
                                                 "環境を確認してください。",
                                                 vbCrLf,
                                                 Consts.DSysVersionMajor, Consts.DSysVersionMinor,
                                                 .Item1, .Item2)
                ' The message shows the supported version and the file's version, each padded to
                ' two digits by d2, e.g. "05 - 01" against "04 - 01".
                Throw New ApplicationException(msg_)
            End If

        End With
    End Sub

    ''' <summary>
    ''' Only records disposal. The class holds no stream between calls, because the file is opened
    ''' only inside XDocument.Load, ReadXml and WriteXml, which take a path.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.m_IsDisposed Then

        End If
        ' The flag is set whether or not disposing is True, so repeated calls change nothing
        ' further.
        Me.m_IsDisposed = True
    End Sub

    ''' <summary>
    ''' Public IDisposable entry point, which passes True as the disposing flag to the overridable
    ''' overload.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

    ''' <summary>
    ''' XML ファイル(システムデータ)を読み込み、バージョンを返す。
    ''' </summary>
    ''' <param name="filepath_p">XML ファイル(システムデータ)のパス</param>
    ''' <returns>バージョンメジャー，マイナー番号を入れたタプル</returns>
    Public Shared Function GetVersionFromXml(ByVal filepath_p As String) As Tuple(Of Integer?, Integer?)

        ' Checked up front, so a missing path gives a FileNotFoundException that carries the path.
        ' CheckVersion passes this exception through unchanged.
        If Not IO.File.Exists(filepath_p) Then
            Throw New IO.FileNotFoundException(String.Format("システムデータ ファイルが見つかりません:{0}{1}", vbCrLf, filepath_p), filepath_p)
        End If

        ' Loads the XML separately from the DataSet read, so the version can be inspected without
        ' building the schema first.
        Dim doc As XDocument = XDocument.Load(filepath_p) ' 読込
        ' Turns an element's text into a nullable Integer. An absent element (FirstOrDefault
        ' returning Nothing) is passed on as an empty string instead of being dereferenced.
        Dim toNum_ = Function(e As XElement) (ToNumNullable(Of Integer)(If(e Is Nothing, "", e.Value)))

        ' The root must carry the DataSet name, because WriteXml names the root element after
        ' DataSetName. A file written from another DataSet leaves root_ as Nothing, and the next
        ' line then throws.
        Dim root_ As XElement = doc.Element(PrConsts.DatasetName)

        ' Each property row is expected as a T_PROP element whose section and key are XML
        ' attributes, and only System-section rows are kept. The query is lazy, so an element that
        ' lacks either attribute throws only when the lookups on the next line enumerate it.
        Dim items_ = root_.Elements().Where(Function(e) e.Name = PrConsts.T_PROP AndAlso e.Attribute("section").Value = Consts.SEC_SYSTEM)

        ' The query runs once for each key. Each lookup takes the first matching element, so a
        ' duplicated key is ignored after its first occurrence. Item1 holds the major number and
        ' Item2 the minor.
        Return Tuple.Create(toNum_(items_.FirstOrDefault(Function(e) e.Attribute("key").Value = Consts.KEY_DSysVersionMajor)),
                            toNum_(items_.FirstOrDefault(Function(e) e.Attribute("key").Value = Consts.KEY_DSysVersionMinor)))

    End Function

    ''' <summary>
    ''' システムデータ DataSet を新規作成する。
    ''' </summary>
    ''' <returns>DataSet</returns>
    Public Shared Function NewDataSet() As System.Data.DataSet

        ' The DataSet name becomes the XML root element name, which GetVersionFromXml looks for
        ' when it reads the version.
        Dim ds As New DataSet(PrConsts.DatasetName)

        ' テーブル追加
        ds.Tables.Add(DataTableHelpers.TKeyValue.NewTable(PrConsts.T_PROP))
        ds.Tables.Add(NewT_IDOU_JIYU())
        ds.Tables.Add(NewT_TDKD_CLS())
        ds.Tables.Add(NewT_TDKD_ID())
        ds.Tables.Add(NewT_TDKD_CTL())
        ds.Tables.Add(NewT_JIYU_MTRX())

        ' These two code tables come from the shared TCode helper. T_IDOU_JIYU and T_TDKD_CLS are
        ' built by hand below with their own key and extra columns next to the same TEXT_L and
        ' TEXT_S columns.
        ds.Tables.Add(DataTableHelpers.TCode.NewTable(PrConsts.TC_SEX, True))
        ds.Tables.Add(DataTableHelpers.TCode.NewTable(PrConsts.TC_KYOJU_KBN, True))

        ' Keyed by tdkd_id like T_TDKD_CTL. No relation is added for it below, so its ids are not
        ' tied to T_TDKD_ID inside the DataSet.
        ds.Tables.Add(NewT_IDKT_CTL())

        ' Relations are added only after every table exists, because AddRelation refers to tables
        ' by name. Parent and child columns must have the same type for a DataRelation: tdkd_cls
        ' is String on both sides here, and tdkd_id is Short in all three tables that use it.
        DataTableHelpers.AddRelation(ds, Consts.R_TDKD_ID__TDKD_CLS,
                             PrConsts.T_TDKD_CLS, Consts.FLD_TDKD_CLS,
                             PrConsts.T_TDKD_ID, Consts.FLD_TDKD_CLS, False)

        ' tdkd_id is the primary key of T_TDKD_CTL, so each ID has at most one control row under
        ' this relation.
        DataTableHelpers.AddRelation(ds, Consts.R_TDKD_CTL__TDKD_ID,
                             PrConsts.T_TDKD_ID, Consts.FLD_TDKD_ID,
                             PrConsts.T_TDKD_CTL, Consts.FLD_TDKD_ID, False)

        ' Many matrix rows may share one ID. For example, the pairs ("11","11"), ("11","16") and
        ' ("11","") all point to 1100.
        DataTableHelpers.AddRelation(ds, Consts.R_JIYU_MTRX__TDKD_ID,
                             PrConsts.T_TDKD_ID, Consts.FLD_TDKD_ID,
                             PrConsts.T_JIYU_MTRX, Consts.FLD_TDKD_ID, False)

        ' Two relations run from the same parent column, one to each key column of the matrix, so
        ' the first and second codes of a pair are each checked against T_IDOU_JIYU. Relation
        ' names must be unique within a DataSet, hence the two distinct names.
        DataTableHelpers.AddRelation(ds, Consts.R_JIYU_MTRX__N1_IDOU_JIYU,
                             PrConsts.T_IDOU_JIYU, Consts.FLD_IDOU_JIYU,
                             PrConsts.T_JIYU_MTRX, Consts.FLD_N1_IDOU_JIYU, False)
        DataTableHelpers.AddRelation(ds, Consts.R_JIYU_MTRX__N2_IDOU_JIYU,
                             PrConsts.T_IDOU_JIYU, Consts.FLD_IDOU_JIYU,
                             PrConsts.T_JIYU_MTRX, Consts.FLD_N2_IDOU_JIYU, False)

        Return ds

    End Function

    ''' <summary>
    ''' Code table for idou_jiyu: long text, short text and four Byte flags that NewCodeView filters
    ''' on.
    ''' </summary>
    Private Shared Function NewT_IDOU_JIYU() As DataTable

        Dim tbl As DataTable
        Dim pkc As DataColumn
        Dim col As DataColumn

        tbl = New DataTable(PrConsts.T_IDOU_JIYU)

        ' The key column is mapped as an XML attribute, so each code appears as an attribute on
        ' its row element in the saved file.
        pkc = DataTableHelpers.AddColumn(tbl, Consts.FLD_IDOU_JIYU, GetType(String), True, -1, , MappingType.Attribute)

        col = DataTableHelpers.AddColumn(tbl, DataTableHelpers.TCode.Consts.TEXT_L, GetType(String), False, -1)
        col = DataTableHelpers.AddColumn(tbl, DataTableHelpers.TCode.Consts.TEXT_S, GetType(String), False, -1)

        ' NewCodeView reads these flags through "> 0" filters. A row with all four flags 0, such
        ' as "12", appears in no filtered view, but it still exists for lookups and for the matrix
        ' relations.
        col = DataTableHelpers.AddColumn(tbl, "n1_enabled", GetType(Byte), True, -1)
        col = DataTableHelpers.AddColumn(tbl, "n2_enabled", GetType(Byte), True, -1)
        col = DataTableHelpers.AddColumn(tbl, "n1t_enabled", GetType(Byte), True, -1)
        col = DataTableHelpers.AddColumn(tbl, "n2t_enabled", GetType(Byte), True, -1)

        ' The True argument makes this unique constraint the table's primary key, so a second row
        ' with the same code raises a constraint error.
        tbl.Constraints.Add("PK_" & tbl.TableName, pkc, True)
        Return tbl

    End Function

    ''' <summary>
    ''' One row per class code. This table is the parent of T_TDKD_ID through tdkd_cls.
    ''' </summary>
    Private Shared Function NewT_TDKD_CLS() As DataTable

        Dim tbl As DataTable
        Dim pkc As DataColumn
        Dim col As DataColumn

        tbl = New DataTable(PrConsts.T_TDKD_CLS)

        ' The key is stored as text, so "10" and "010" would be different codes.
        pkc = DataTableHelpers.AddColumn(tbl, Consts.FLD_TDKD_CLS, GetType(String), True, -1, , MappingType.Attribute, "届出種類")

        col = DataTableHelpers.AddColumn(tbl, "rc", GetType(String), True, -1, , , "レコードコード")

        col = DataTableHelpers.AddColumn(tbl, DataTableHelpers.TCode.Consts.TEXT_L, GetType(String), False, -1)
        col = DataTableHelpers.AddColumn(tbl, DataTableHelpers.TCode.Consts.TEXT_S, GetType(String), False, -1)

        tbl.Constraints.Add("PK_" & tbl.TableName, pkc, True)
        Return tbl

    End Function

    ''' <summary>
    ''' Maps each Short ID to its class code. It is the parent table for both T_TDKD_CTL and
    ''' T_JIYU_MTRX.
    ''' </summary>
    Private Shared Function NewT_TDKD_ID() As DataTable

        Dim tbl As DataTable
        Dim pkc As DataColumn
        Dim col As DataColumn

        tbl = New DataTable(PrConsts.T_TDKD_ID)

        ' Short key. The seed literals use the S suffix (e.g. 1100S), so the boxed values already
        ' match the column type.
        pkc = DataTableHelpers.AddColumn(tbl, Consts.FLD_TDKD_ID, GetType(Short), True, -1, , MappingType.Attribute, "届出ID")
        col = DataTableHelpers.AddColumn(tbl, Consts.FLD_TDKD_CLS, GetType(String), True, -1, , , "届出種類")

        tbl.Constraints.Add("PK_" & tbl.TableName, pkc, True)
        Return tbl

    End Function

    ''' <summary>
    ''' One row per ID with one Byte per x_ column. InsertData supplies values by position, so this
    ''' column order is the order the seed rows follow.
    ''' </summary>
    Private Shared Function NewT_TDKD_CTL() As DataTable

        Dim tbl As DataTable
        Dim pkc As DataColumn
        Dim col As DataColumn

        tbl = New DataTable(PrConsts.T_TDKD_CTL)

        pkc = DataTableHelpers.AddColumn(tbl, Consts.FLD_TDKD_ID, GetType(Short), True, -1, , MappingType.Attribute, "届出ID")

        ' Sixteen x_ columns follow the key, and every seed row in InsertData gives exactly 16
        ' Bytes after the ID. Adding, removing or reordering a column means editing every seed
        ' row.
        col = DataTableHelpers.AddColumn(tbl, "x_knyu_no", GetType(Byte), False, -1)
        col = DataTableHelpers.AddColumn(tbl, "x_simei_kn", GetType(Byte), False, -1)

        col = DataTableHelpers.AddColumn(tbl, "x_simei_kj", GetType(Byte), False, -1)
        col = DataTableHelpers.AddColumn(tbl, "x_birth_ymd", GetType(Byte), False, -1)
        col = DataTableHelpers.AddColumn(tbl, "x_sex", GetType(Byte), False, -1)
        col = DataTableHelpers.AddColumn(tbl, "x_kiso_nen_no", GetType(Byte), False, -1)

        col = DataTableHelpers.AddColumn(tbl, "x_n1_idou_jiyu", GetType(Byte), False, -1)
        col = DataTableHelpers.AddColumn(tbl, "x_n2_idou_jiyu", GetType(Byte), False, -1)
        col = DataTableHelpers.AddColumn(tbl, "x_idou_ymd", GetType(Byte), False, -1)
        col = DataTableHelpers.AddColumn(tbl, "x_n1_base_kyuyo", GetType(Byte), False, -1)
        col = DataTableHelpers.AddColumn(tbl, "x_kyoju_kbn", GetType(Byte), False, -1)

        col = DataTableHelpers.AddColumn(tbl, "x_postal_code", GetType(Byte), False, -1)
        col = DataTableHelpers.AddColumn(tbl, "x_addr_kn", GetType(Byte), False, -1)
        col = DataTableHelpers.AddColumn(tbl, "x_addr_kj", GetType(Byte), False, -1)
        col = DataTableHelpers.AddColumn(tbl, "x_tel_no", GetType(Byte), False, -1)
        col = DataTableHelpers.AddColumn(tbl, "x_email", GetType(Byte), False, -1)

        tbl.Constraints.Add("PK_" & tbl.TableName, pkc, True)
        Return tbl

    End Function

    ''' <summary>
    ''' Same layout as T_TDKD_CTL with a different column set: 13 Byte columns after the ID, ending
    ''' with x_delflg.
    ''' </summary>
    Private Shared Function NewT_IDKT_CTL() As DataTable

        Dim tbl As DataTable
        Dim pkc As DataColumn
        Dim col As DataColumn

        tbl = New DataTable(PrConsts.T_IDKT_CTL)

        pkc = DataTableHelpers.AddColumn(tbl, Consts.FLD_TDKD_ID, GetType(Short), True, -1, , MappingType.Attribute, "届出ID")

        col = DataTableHelpers.AddColumn(tbl, "x_knyu_no", GetType(Byte), False, -1)

        col = DataTableHelpers.AddColumn(tbl, "x_simei_kj", GetType(Byte), False, -1)
        col = DataTableHelpers.AddColumn(tbl, "x_birth_ymd", GetType(Byte), False, -1)
        col = DataTableHelpers.AddColumn(tbl, "x_sex", GetType(Byte), False, -1)

        col = DataTableHelpers.AddColumn(tbl, "x_n1_idou_jiyu", GetType(Byte), False, -1)
        col = DataTableHelpers.AddColumn(tbl, "x_n2_idou_jiyu", GetType(Byte), False, -1)
        col = DataTableHelpers.AddColumn(tbl, "x_idou_ymd", GetType(Byte), False, -1)
        col = DataTableHelpers.AddColumn(tbl, "x_n1_base_kyuyo", GetType(Byte), False, -1)

        ' The four _teisei columns repeat the names of the four columns before them, giving each
        ' ID a second value for each of those fields.
        col = DataTableHelpers.AddColumn(tbl, "x_n1_idou_jiyu_teisei", GetType(Byte), False, -1)
        col = DataTableHelpers.AddColumn(tbl, "x_n2_idou_jiyu_teisei", GetType(Byte), False, -1)
        col = DataTableHelpers.AddColumn(tbl, "x_idou_ymd_teisei", GetType(Byte), False, -1)
        col = DataTableHelpers.AddColumn(tbl, "x_n1_base_kyuyo_teisei", GetType(Byte), False, -1)

        col = DataTableHelpers.AddColumn(tbl, "x_delflg", GetType(Byte), False, -1)

        tbl.Constraints.Add("PK_" & tbl.TableName, pkc, True)
        Return tbl

    End Function

    ''' <summary>
    ''' Maps a pair of idou_jiyu codes (n1, n2) to a tdkd_id. The empty string is an ordinary value
    ''' on either side, and the seed data uses it on both.
    ''' </summary>
    Private Shared Function NewT_JIYU_MTRX() As DataTable

        Dim tbl As DataTable
        Dim pkc As DataColumn
        Dim pkc2 As DataColumn
        Dim col As DataColumn

        tbl = New DataTable(PrConsts.T_JIYU_MTRX)

        ' The first and second codes together form the key. Both are attributes, so a row's whole
        ' key sits on its XML element.
        pkc = DataTableHelpers.AddColumn(tbl, Consts.FLD_N1_IDOU_JIYU, GetType(String), True, -1, , MappingType.Attribute, "第１年金異動事由")
        pkc2 = DataTableHelpers.AddColumn(tbl, Consts.FLD_N2_IDOU_JIYU, GetType(String), True, -1, , MappingType.Attribute, "第２年金異動事由")

        ' tdkd_id is not part of the key, so several pairs can lead to the same ID.
        col = DataTableHelpers.AddColumn(tbl, Consts.FLD_TDKD_ID, GetType(Short), False, -1, , MappingType.Attribute)

        ' Composite primary key: each (n1, n2) pair occurs at most once. For example, ("11","")
        ' and ("","11") are separate rows, with IDs 1100 and 1011.
        tbl.Constraints.Add("PK_" & tbl.TableName, {pkc, pkc2}, True)
        Return tbl

    End Function

    ''' <summary>
    ''' システムデータを保存する。
    ''' </summary>
    Public Sub Save()
        ' Writes every table to m_FilePath and replaces the existing file. WriteXml with only a
        ' path writes no schema, so reading the file back relies on NewDataSet's schema, as the
        ' constructor does. Deleted rows are not written.
        Me.m_Ds.WriteXml(Me.m_FilePath)
    End Sub

    ''' <summary>
    ''' コード表ビューを作成する。
    ''' </summary>
    ''' <param name="codeViewName">コード表ビュー名</param>
    ''' <param name="useN2">第２年金データ使用有無</param>
    ''' <returns>コード表ビュー</returns>
    Public Function NewCodeView(ByVal codeViewName As String, Optional ByVal useN2 As Boolean = False) As DataView

        ' In VB a Nothing string compares equal to "" in Select Case. The explicit check reports a
        ' null name as ArgumentNullException instead of letting it reach Case Else.
        If codeViewName Is Nothing Then
            Throw New ArgumentNullException("codeViewName")
        End If

        ' The Case values are Shared ReadOnly strings rather than constants, so they are compared
        ' at run time by string equality.
        Select Case codeViewName
            Case Consts.VC_IDOU_JIYU_N1
                ' Keeps rows with n1_enabled above 0. For example, code "18" (flags 0, 1, 0, 1) is
                ' missing from this view but appears in the N2 view when useN2 is True.
                Return NewCodeViewCore(PrConsts.T_IDOU_JIYU, "n1_enabled > 0")

            Case Consts.VC_IDOU_JIYU_N2
                ' useN2 decides whether the second-code list offers real codes or only a blank.
                If useN2 Then
                    Return NewCodeViewCore(PrConsts.T_IDOU_JIYU, "n2_enabled > 0")
                Else
                    ' Keeps only the row whose code is the empty string, so the result is a
                    ' one-entry view with the blank choice, not an empty view. The literal column
                    ' name matches FLD_IDOU_JIYU.
                    Return NewCodeViewCore(PrConsts.T_IDOU_JIYU, "idou_jiyu = ''")
                End If

            Case Consts.VC_IDOU_JIYU_N1T
                Return NewCodeViewCore(PrConsts.T_IDOU_JIYU, "n1t_enabled > 0")

            Case Consts.VC_IDOU_JIYU_N2T
                ' Same rule as the N2 case, applied to the n2t_enabled flag.
                If useN2 Then
                    Return NewCodeViewCore(PrConsts.T_IDOU_JIYU, "n2t_enabled > 0")
                Else
                    Return NewCodeViewCore(PrConsts.T_IDOU_JIYU, "idou_jiyu = ''")
                End If

            ' Unfiltered views contain every current row, including the blank row that the seed
            ' data puts in each code table.
            Case Consts.VC_TDKD_CLS
                Return NewCodeViewCore(PrConsts.T_TDKD_CLS)

            Case Consts.VC_SEX
                Return NewCodeViewCore(PrConsts.TC_SEX)

            Case Consts.VC_KYOJU_KBN
                Return NewCodeViewCore(PrConsts.TC_KYOJU_KBN)

            ' Any name other than the VC_ values handled above throws here.
            Case Else
                Throw New ArgumentException("コード表ビューがが見つかりません: " & codeViewName)
        End Select

    End Function

    ''' <summary>
    ''' Each call returns a new DataView over the table held in m_Ds. Row edits are shared between
    ''' the view and the DataSet, and a Nothing rowFilter means no filtering.
    ''' </summary>
    Private Function NewCodeViewCore(ByVal tableName As String,
                                      Optional ByVal rowFilter As String = Nothing) As DataView

        Dim tbl = Me.m_Ds.Tables(tableName)
        ' Sorts on the first column. For the tables built in this file that is the key column, so
        ' the empty code sorts ahead of "11" and the others.
        Dim sort_ As String = tbl.Columns(0).ColumnName
        ' CurrentRows leaves out deleted rows and shows modified rows with their current values.
        Dim view As DataView = New DataView(tbl, rowFilter, sort_, DataViewRowState.CurrentRows)

        Return view

    End Function

    ''' <summary>
    ''' This and the following properties return the tables held in m_Ds, so changes made through
    ''' them are written by the next Save. A name missing from the collection makes the indexer
    ''' return Nothing.
    ''' </summary>
    Public ReadOnly Property T_PROP() As DataTable
        Get
            Return Me.m_Ds.Tables(PrConsts.T_PROP)
        End Get
    End Property

    Public ReadOnly Property T_IDOU_JIYU() As DataTable
        Get
            Return Me.m_Ds.Tables(PrConsts.T_IDOU_JIYU)
        End Get
    End Property

    Public ReadOnly Property TdkdClsTable() As DataTable
        Get
            Return Me.m_Ds.Tables(PrConsts.T_TDKD_CLS)
        End Get
    End Property

    Public ReadOnly Property TdkdIdTable() As DataTable
        Get
            Return Me.m_Ds.Tables(PrConsts.T_TDKD_ID)
        End Get
    End Property

    Public ReadOnly Property TdkdCtlTable() As DataTable
        Get
            Return Me.m_Ds.Tables(PrConsts.T_TDKD_CTL)
        End Get
    End Property

    Public ReadOnly Property JiyuMtrxTable() As DataTable
        Get
            Return Me.m_Ds.Tables(PrConsts.T_JIYU_MTRX)
        End Get
    End Property

    Public ReadOnly Property SexCodeTable() As DataTable
        Get
            Return Me.m_Ds.Tables(PrConsts.TC_SEX)
        End Get
    End Property

    Public ReadOnly Property KyojuKbnCodeTable() As DataTable
        Get
            Return Me.m_Ds.Tables(PrConsts.TC_KYOJU_KBN)
        End Get
    End Property

    Public ReadOnly Property IdktCtlTable() As DataTable
        Get
            Return Me.m_Ds.Tables(PrConsts.T_IDKT_CTL)
        End Get
    End Property

    ''' <summary>
    ''' 初期データ入りのシステムデータ DataSet を新規作成する。
    ''' </summary>
    ''' <returns>DataSet</returns>
    Public Shared Function NewDataSetWithData() As System.Data.DataSet

        ' Schema first, then rows. InsertData relies on the table names and column order that
        ' NewDataSet creates.
        Dim ds = NewDataSet()
        InsertData(ds)
        Return ds

    End Function

    ''' <summary>
    ''' システムデータ DataSet に初期データを登録する。
    ''' </summary>
    ''' <param name="ds">システムデータ DataSet</param>
    Public Shared Sub InsertData(ByVal ds As System.Data.DataSet)

        Dim tbl As DataTable

        ' プロパティ
        tbl = ds.Tables(PrConsts.T_PROP)
        ' The version numbers are stored as text via ToString. These two System rows are what
        ' GetVersionFromXml later finds and parses, so a newly created file always carries the
        ' current version.
        DataTableHelpers.InsertData(tbl, New Object()() {
            New Object() {Consts.SEC_SYSTEM, Consts.KEY_DSysVersionMajor, Consts.DSysVersionMajor.ToString(), DBNull.Value},
            New Object() {Consts.SEC_SYSTEM, Consts.KEY_DSysVersionMinor, Consts.DSysVersionMinor.ToString(), DBNull.Value},
            New Object() {Consts.SEC_FILES, Consts.KEY_TdkdDataFilenameFormat, PrConsts.DEF_TdkdDataFilenameFormat, "適用届出データ ファイル名フォーマット"},
            New Object() {Consts.SEC_FILES, Consts.KEY_ReportFilenameFormat, PrConsts.DEF_ReportFilenameFormat, "総括票 ファイル名フォーマット"},
            New Object() {Consts.SEC_FILES, Consts.KEY_ReportJgyoFilenameFormat, PrConsts.DEF_ReportJgyoFilenameFormat, "事業所 ファイル名フォーマット"},
            New Object() {Consts.SEC_FILES, Consts.KEY_ReportIdktFilenameFormat, PrConsts.DEF_ReportIdktFilenameFormat, "異動記録訂正データ ファイル名フォーマット"}
        })

        ' 異動事由
        tbl = ds.Tables(PrConsts.T_IDOU_JIYU)
        ' Each row gives the code, long text, short text, then the n1, n2, n1t and n2t flags. The
        ' blank row has all flags set to 1, so every filtered view includes it.
        DataTableHelpers.InsertData(tbl, New Object()() {
            New Object() {"", "", "", 1, 1, 1, 1},
            New Object() {"11", "新規取得", "新規取得", 1, 1, 1, 1},
            New Object() {"12", "再加入", "再加入", 0, 0, 0, 0},
            New Object() {"13", "事業所間転入", "事業所間転入", 1, 1, 1, 1},
            New Object() {"16", "編入新規", "編入新規", 0, 0, 0, 0},
            New Object() {"17", "編入再加入", "編入再加入", 0, 0, 0, 0},
            New Object() {"18", "拠出無終了", "拠出無終了", 0, 1, 0, 1},
            New Object() {"19", "拠出有終了", "拠出有終了", 0, 0, 0, 0},
            New Object() {"20", "諸変更", "諸変更", 1, 0, 0, 0},
            New Object() {"31", "基準給与改定", "基準給与改定", 1, 1, 1, 1},
            New Object() {"32", "基準給与決定", "基準給与決定", 1, 0, 0, 0},
            New Object() {"40", "給付制限", "給付制限", 1, 1, 1, 1},
            New Object() {"42", "取得取消", "取得取消", 1, 1, 0, 0},
            New Object() {"43", "事業所間転出", "事業所間転出", 1, 1, 1, 1},
            New Object() {"44", "退職喪失", "退職喪失", 1, 1, 1, 1},
            New Object() {"45", "死亡喪失", "死亡喪失", 1, 1, 0, 0},
            New Object() {"46", "年齢到達", "年齢到達", 1, 1, 1, 1},
            New Object() {"47", "任意脱退", "任意脱退", 1, 1, 0, 0},
            New Object() {"48", "拠出無開始", "拠出無開始", 0, 1, 0, 1},
            New Object() {"49", "拠出有開始", "拠出有開始", 0, 0, 0, 0}
        })

        ' 届出種類
        tbl = ds.Tables(PrConsts.T_TDKD_CLS)
        ' Each row gives the code, rc, long text and short text. The blank first row matches the
        ' blank ID 0 in the next table.
        DataTableHelpers.InsertData(tbl, New Object()() {
            New Object() {"", "", "", ""},
            New Object() {"10", "A10", "加入者資格取得届", "資格取得届"},
            New Object() {"20", "A20", "加入者基本情報変更(訂正)届", "基本情報変更届"},
            New Object() {"31", "A31", "加入者拠出開始届", "拠出開始届"},
            New Object() {"32", "A32", "加入者基準給与届", "基準給与届"},
            New Object() {"40", "A40", "加入者資格喪失届", "資格喪失届"}
        })

        ' 届出ID
        tbl = ds.Tables(PrConsts.T_TDKD_ID)
        ' 27 IDs, each pointing to a class code seeded just above, as the R_TDKD_ID__TDKD_CLS
        ' relation requires. Class "40" gathers the ID rows from 4000 through 4900.
        DataTableHelpers.InsertData(tbl, New Object()() {
            New Object() {0S, ""},
            New Object() {1100S, "10"},
            New Object() {1011S, "10"},
            New Object() {1200S, "10"},
            New Object() {1012S, "10"},
            New Object() {1300S, "10"},
            New Object() {1013S, "10"},
            New Object() {1600S, "10"},
            New Object() {1016S, "10"},
            New Object() {1700S, "10"},
            New Object() {1017S, "10"},
            New Object() {1800S, "10"},
            New Object() {1018S, "10"},
            New Object() {1900S, "10"},
            New Object() {1019S, "10"},
            New Object() {2000S, "20"},
            New Object() {3100S, "31"},
            New Object() {3200S, "32"},
            New Object() {4000S, "40"},
            New Object() {4200S, "40"},
            New Object() {4300S, "40"},
            New Object() {4400S, "40"},
            New Object() {4500S, "40"},
            New Object() {4600S, "40"},
            New Object() {4700S, "40"},
            New Object() {4800S, "40"},
            New Object() {4900S, "40"}
        })

        ' 届出項目制御
        tbl = ds.Tables(PrConsts.T_TDKD_CTL)
        ' The same 27 IDs in the same order, each followed by 16 values given by position for the
        ' x_ columns. CByte keeps each value Byte-typed to match the columns.
        DataTableHelpers.InsertData(tbl, New Object()() {
            New Object() {0S, CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0)},
            New Object() {1100S, CByte(2), CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(1), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0)},
            New Object() {1011S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2)},
            New Object() {1200S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(1), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2)},
            New Object() {1012S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2)},
            New Object() {1300S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(1), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2)},
            New Object() {1013S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2)},
            New Object() {1600S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(1), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0)},
            New Object() {1016S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0)},
            New Object() {1700S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(1), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2)},
            New Object() {1017S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2)},
            New Object() {1800S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(1), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2)},
            New Object() {1018S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2)},
            New Object() {1900S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(1), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2)},
            New Object() {1019S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2)},
            New Object() {2000S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(2), CByte(1), CByte(2), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0)},
            New Object() {3100S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(1), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2)},
            New Object() {3200S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(1), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2)},
            New Object() {4000S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(1), CByte(1), CByte(0), CByte(1), CByte(0), CByte(0)},
            New Object() {4200S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(0), CByte(1), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2)},
            New Object() {4300S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(1), CByte(1), CByte(0), CByte(1), CByte(0), CByte(0)},
            New Object() {4400S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(1), CByte(1), CByte(0), CByte(1), CByte(0), CByte(0)},
            New Object() {4500S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(1), CByte(1), CByte(0), CByte(1), CByte(0), CByte(0)},
            New Object() {4600S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(1), CByte(1), CByte(0), CByte(1), CByte(0), CByte(0)},
            New Object() {4700S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(1), CByte(1), CByte(0), CByte(1), CByte(0), CByte(0)},
            New Object() {4800S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2)},
            New Object() {4900S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2), CByte(2)}
        })

        ' 異動記録訂正項目制御
        tbl = ds.Tables(PrConsts.T_IDKT_CTL)
        ' The same 27 IDs again, each with 13 Byte values in T_IDKT_CTL's column order. The last
        ' value is x_delflg.
        DataTableHelpers.InsertData(tbl, New Object()() {
            New Object() {0S, CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0), CByte(0)},
            New Object() {1100S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(1), CByte(2)},
            New Object() {1011S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(2)},
            New Object() {1200S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(1), CByte(2)},
            New Object() {1012S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(2)},
            New Object() {1300S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(1), CByte(2)},
            New Object() {1013S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(2)},
            New Object() {1600S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(1), CByte(2)},
            New Object() {1016S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(2)},
            New Object() {1700S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(1), CByte(2)},
            New Object() {1017S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(2)},
            New Object() {1800S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(1), CByte(2)},
            New Object() {1018S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(2)},
            New Object() {1900S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(1), CByte(2)},
            New Object() {1019S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(2)},
            New Object() {2000S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(2), CByte(1), CByte(2), CByte(0), CByte(2), CByte(1), CByte(2), CByte(2)},
            New Object() {3100S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(1), CByte(2)},
            New Object() {3200S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(1), CByte(2)},
            New Object() {4000S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(0)},
            New Object() {4200S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(2)},
            New Object() {4300S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(0)},
            New Object() {4400S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(0)},
            New Object() {4500S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(2)},
            New Object() {4600S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(0)},
            New Object() {4700S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(2)},
            New Object() {4800S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(0)},
            New Object() {4900S, CByte(1), CByte(1), CByte(1), CByte(1), CByte(0), CByte(0), CByte(1), CByte(2), CByte(0), CByte(0), CByte(1), CByte(2), CByte(2)}
        })

        ' 事由マトリックス
        tbl = ds.Tables(PrConsts.T_JIYU_MTRX)
        ' A lookup by (n1, n2) gives the ID. For example, ("12","16") leads to 1200, ("","12") to
        ' 1012, and ("","31") to 3100, the same as ("31","31"). Pairs not listed, such as
        ' ("11","12"), have no row, and "20" and "32" appear only with an empty second code.
        DataTableHelpers.InsertData(tbl, New Object()() {
            New Object() {"", "", 0S},
            New Object() {"11", "11", 1100S},
            New Object() {"11", "16", 1100S},
            New Object() {"11", "", 1100S},
            New Object() {"12", "11", 1200S},
            New Object() {"12", "12", 1200S},
            New Object() {"12", "16", 1200S},
            New Object() {"12", "17", 1200S},
            New Object() {"12", "", 1200S},
            New Object() {"13", "11", 1300S},
            New Object() {"13", "13", 1300S},
            New Object() {"13", "", 1300S},
            New Object() {"16", "11", 1600S},
            New Object() {"16", "16", 1600S},
            New Object() {"16", "", 1600S},
            New Object() {"17", "11", 1700S},
            New Object() {"17", "12", 1700S},
            New Object() {"17", "16", 1700S},
            New Object() {"17", "17", 1700S},
            New Object() {"17", "", 1700S},
            New Object() {"18", "18", 1800S},
            New Object() {"18", "19", 1800S},
            New Object() {"18", "", 1800S},
            New Object() {"19", "18", 1900S},
            New Object() {"19", "19", 1900S},
            New Object() {"19", "", 1900S},
            New Object() {"20", "", 2000S},
            New Object() {"31", "31", 3100S},
            New Object() {"31", "", 3100S},
            New Object() {"32", "", 3200S},
            New Object() {"40", "40", 4000S},
            New Object() {"40", "", 4000S},
            New Object() {"42", "42", 4200S},
            New Object() {"42", "", 4200S},
            New Object() {"43", "43", 4300S},
            New Object() {"43", "", 4300S},
            New Object() {"44", "44", 4400S},
            New Object() {"44", "", 4400S},
            New Object() {"45", "45", 4500S},
            New Object() {"45", "", 4500S},
            New Object() {"46", "46", 4600S},
            New Object() {"46", "", 4600S},
            New Object() {"47", "47", 4700S},
            New Object() {"47", "", 4700S},
            New Object() {"48", "48", 4800S},
            New Object() {"48", "49", 4800S},
            New Object() {"48", "", 4800S},
            New Object() {"49", "48", 4900S},
            New Object() {"49", "49", 4900S},
            New Object() {"49", "", 4900S},
            New Object() {"", "11", 1011S},
            New Object() {"", "12", 1012S},
            New Object() {"", "13", 1013S},
            New Object() {"", "16", 1016S},
            New Object() {"", "17", 1017S},
            New Object() {"", "18", 1018S},
            New Object() {"", "19", 1019S},
            New Object() {"", "31", 3100S},
            New Object() {"", "40", 4000S},
            New Object() {"", "42", 4200S},
            New Object() {"", "43", 4300S},
            New Object() {"", "44", 4400S},
            New Object() {"", "45", 4500S},
            New Object() {"", "46", 4600S},
            New Object() {"", "47", 4700S},
            New Object() {"", "48", 4800S},
            New Object() {"", "49", 4900S}
        })

        ' 性別
        tbl = ds.Tables(PrConsts.TC_SEX)
        ' Three values per row for the TCode table's columns, with a blank row first as in the
        ' other code tables.
        DataTableHelpers.InsertData(tbl, New Object()() {
            New Object() {"", "", ""},
            New Object() {"5", "男", "男"},
            New Object() {"6", "女", "女"}
        })

        ' 居住区分
        tbl = ds.Tables(PrConsts.TC_KYOJU_KBN)
        DataTableHelpers.InsertData(tbl, New Object()() {
            New Object() {"", "", ""},
            New Object() {"1", "国内", "国内"},
            New Object() {"2", "海外", "海外"}
        })

    End Sub

    ' ########  定数  ########
    Public Class Consts

        ''' <summary>
        ''' 0 is the ID of the all-blank rows seeded in T_TDKD_ID, T_TDKD_CTL, T_IDKT_CTL and
        ''' T_JIYU_MTRX.
        ''' </summary>
        Public Const TDKD_ID__VOID As Int16 = 0
        Public Const RC__UNKNOWN As String = ""

        ''' <summary>
        ''' These are Byte values like the x_ columns of the control tables. The seed rows in this
        ''' file use only 0, 1 and 2.
        ''' </summary>
        Public Const X__OPTIONAL As Byte = 0
        Public Const X__REQUIRED As Byte = 1
        Public Const X__IGNORE As Byte = 2
        Public Const X__EXCEPT As Byte = 3

        ''' <summary>
        ''' Matches class code "40" seeded in T_TDKD_CLS.
        ''' </summary>
        Public Const TDKD_CLS__SOSIT As String = "40"

        ''' <summary>
        ''' Read at run time rather than compiled in as constants. InsertData writes both numbers
        ''' into new files, and CheckVersion compares only the major number, so raising it makes
        ''' every existing file fail to open.
        ''' </summary>
        Public Shared ReadOnly DSysVersionMajor As Integer = 5
        Public Shared ReadOnly DSysVersionMinor As Integer = 1

        ' VC_*
        Public Shared ReadOnly VC_IDOU_JIYU_N1 As String = "VC_IDOU_JIYU_N1"
        Public Shared ReadOnly VC_IDOU_JIYU_N2 As String = "VC_IDOU_JIYU_N2"
        Public Shared ReadOnly VC_TDKD_CLS As String = "VC_TDKD_CLS"
        Public Shared ReadOnly VC_SEX As String = "VC_SEX"
        Public Shared ReadOnly VC_KYOJU_KBN As String = "VC_KYOJU_KBN"

        ''' <summary>
        ''' These two names select the views filtered on n1t_enabled and n2t_enabled.
        ''' </summary>
        Public Shared ReadOnly VC_IDOU_JIYU_N1T As String = "VC_IDOU_JIYU_N1T"
        Public Shared ReadOnly VC_IDOU_JIYU_N2T As String = "VC_IDOU_JIYU_N2T"

        ' R_*
        Public Shared ReadOnly R_TDKD_ID__TDKD_CLS As String = "R_TDKD_ID__TDKD_CLS"

        ''' <summary>
        ''' NewDataSet uses these as relation names, and each must be distinct within the DataSet.
        ''' </summary>
        Public Shared ReadOnly R_TDKD_CTL__TDKD_ID As String = "R_TDKD_CTL__TDKD_ID"
        Public Shared ReadOnly R_JIYU_MTRX__TDKD_ID As String = "R_JIYU_MTRX__TDKD_ID"

        ''' <summary>
        ''' Two names for the two relations that share the T_IDOU_JIYU parent column.
        ''' </summary>
        Public Shared ReadOnly R_JIYU_MTRX__N1_IDOU_JIYU As String = "R_JIYU_MTRX__N1_IDOU_JIYU"
        Public Shared ReadOnly R_JIYU_MTRX__N2_IDOU_JIYU As String = "R_JIYU_MTRX__N2_IDOU_JIYU"

        ' フィールド
        Public Shared ReadOnly FLD_IDOU_JIYU As String = "idou_jiyu"
        Public Shared ReadOnly FLD_IDOU_NAME As String = "text_s"

        ''' <summary>
        ''' Used both as the matrix's key columns and as the child columns of the two idou_jiyu
        ''' relations.
        ''' </summary>
        Public Shared ReadOnly FLD_N1_IDOU_JIYU As String = "n1_idou_jiyu"
        Public Shared ReadOnly FLD_N2_IDOU_JIYU As String = "n2_idou_jiyu"

        Public Shared ReadOnly FLD_TDKD_CLS As String = "tdkd_cls"
        Public Shared ReadOnly FLD_TDKD_ID As String = "tdkd_id"

        ' システム設定
        Public Shared ReadOnly SEC_SYSTEM As String = "System"

        ''' <summary>
        ''' GetVersionFromXml searches for these exact strings under the System section. Renaming
        ''' them would stop existing files from passing the version check.
        ''' </summary>
        Public Shared ReadOnly KEY_DSysVersionMajor As String = "$DSysVersionMajor"
        Public Shared ReadOnly KEY_DSysVersionMinor As String = "$DSysVersionMinor"

        ' ファイルの設定用キー
        Public Shared ReadOnly SEC_FILES As String = "Files"
        ''' <summary>
        ''' InsertData stores these keys under the Files section, paired with the default formats in
        ''' PrConsts.
        ''' </summary>
        Public Shared ReadOnly KEY_TdkdDataFilenameFormat As String = "TdkdDataFilenameFormat"      ' 適用届出データ ファイル名フォーマット
        Public Shared ReadOnly KEY_ReportIdktFilenameFormat As String = "ReportIdktFilenameFormat"  ' 異動記録訂正データ ファイル名フォーマット
        Public Shared ReadOnly KEY_ReportFilenameFormat As String = "ReportFilenameFormat"      ' 総括票 ファイル名フォーマット
        Public Shared ReadOnly KEY_ReportJgyoFilenameFormat As String = "ReportJgyoFilenameFormat"     ' 事業所 登録変更届 ファイル名フォーマット

        ''' <summary>
        ''' The private constructor keeps the class as a holder of shared members only.
        ''' </summary>
        Private Sub New()

        End Sub

    End Class

    ''' <summary>
    ''' Holds the dataset name, the table names and the default file-name formats, visible only to
    ''' this class and its subclasses. In the formats, {0:d7} pads an integer to seven digits (42
    ''' becomes "0000042"), and {1:yyyyMMddHHmmssff} ends in hundredths of a second.
    ''' </summary>
    Protected Class PrConsts

        ''' <summary>
        ''' Changing this changes the XML root element, and existing files would then fail in
        ''' GetVersionFromXml.
        ''' </summary>
        Public Shared ReadOnly DatasetName As String = "AO00000_DSys"

        ''' <summary>
        ''' Table names also become the element names of rows in the saved XML, so
        ''' GetVersionFromXml's search for T_PROP elements depends on this value.
        ''' </summary>
        Public Shared ReadOnly T_PROP As String = "T_PROP"
        Public Shared ReadOnly T_IDOU_JIYU As String = "T_IDOU_JIYU"
        Public Shared ReadOnly T_TDKD_CLS As String = "T_TDKD_CLS"
        Public Shared ReadOnly T_TDKD_ID As String = "T_TDKD_ID"
        Public Shared ReadOnly T_TDKD_CTL As String = "T_TDKD_CTL"
        Public Shared ReadOnly T_JIYU_MTRX As String = "T_JIYU_MTRX"
        Public Shared ReadOnly TC_SEX As String = "TC_SEX"
        Public Shared ReadOnly TC_KYOJU_KBN As String = "TC_KYOJU_KBN"

        Public Shared ReadOnly T_IDKT_CTL As String = "T_IDKT_CTL"

        ' 適用届出データ ファイル名フォーマット
        Public Shared ReadOnly DEF_TdkdDataFilenameFormat As String = "DRALELIA_届書_{0:d7}_{1:yyyyMMddHHmmssff}.csv"
        ' 異動記録訂正データ ファイル名フォーマット
        Public Shared ReadOnly DEF_ReportIdktFilenameFormat As String = "DRALELIA_異動記録訂正_{0:d7}_{1:yyyyMMddHHmmssff}.xlsx"
        ' 総括票 ファイル名フォーマット
        Public Shared ReadOnly DEF_ReportFilenameFormat As String = "DRALELIA_届書_{0:d7}_{1:yyyyMMddHHmmssff}_総括票.xlsx"
        ' 事業所 登録変更届 ファイル名フォーマット
        Public Shared ReadOnly DEF_ReportJgyoFilenameFormat As String = "DRALELIA_実施事業所_{0:d7}_{1:yyyyMMddHHmmssff}_登録変更届.xlsx"


        ''' <summary>
        ''' Same rule as in Consts: this class holds shared members only and is never instantiated.
        ''' </summary>
        Private Sub New()
        End Sub

    End Class

End Class
