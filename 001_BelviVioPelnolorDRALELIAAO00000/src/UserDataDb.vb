Imports System.Data.SQLite
Imports BelviVio.Pelnolor.Libs

''' <summary>
''' ユーザーデータ (SQLite)
''' </summary>
Public Class UserDataDb
    Implements IDisposable

    ' IDisposable
    Private m_IsDisposed As Boolean

    ''' <summary>
    ''' The connection opened in the constructor is kept open until Dispose and is used by every
    ''' fill, update and maintenance call.
    ''' </summary>
    Private m_Conn As SQLiteConnection
    Private m_Ds As System.Data.DataSet
    ''' <summary>
    ''' The view is built once over T_TDKD and shared, so a RowFilter set by one screen applies to
    ''' every screen that reads DvTDKD.
    ''' </summary>
    Private m_DvTDKD As DataView
    ''' <summary>
    ''' Nothing means UseN2 has not been read from T_PROP yet.
    ''' </summary>
    Private m_UseN2 As Boolean?

    ''' <summary>
    ''' テーブルごとに最後に振った rowid。新しい行にはこれに 1 を足した値を振る。
    ''' </summary>
    Private ReadOnly m_PrevRowIDs As New Dictionary(Of DataTable, Long)

    ' ########  コンストラクタ・デストラクタ  ########

    ''' <summary>
    ''' コンストラクタ。
    ''' </summary>
    ''' <param name="filePath_p">ユーザーデータ ファイルパス</param>
    Public Sub New(ByVal filePath_p As String)

        ' This opens an existing file, so the version check runs.
        Me.New(filePath_p, False, False)

    End Sub

    ''' <summary>
    ''' コンストラクタ。
    ''' </summary>
    ''' <param name="filePath_p">ユーザーデータ ファイルパス</param>
    ''' <param name="create">新規作成する場合 True</param>
    ''' <param name="overwrite">既存のファイルを上書きする場合 True</param>
    Public Sub New(ByVal filePath_p As String, ByVal create As Boolean, ByVal overwrite As Boolean)

        ' When creating, an existing file is an error unless overwrite is True, in which case it
        ' is deleted first. overwrite is ignored when opening.
        If create Then
            If IO.File.Exists(filePath_p) Then
                If Not overwrite Then
                    Throw New IO.IOException(String.Format("ユーザーデータ ファイルが既に存在します:{0}{1}", vbCrLf, filePath_p))
                End If
                IO.File.Delete(filePath_p)
            End If
        Else
            ' ファイルからバージョン取り出し
            CheckVersion(filePath_p)
        End If

        ' The connection is read-write and does not fail when the file is missing, so a file is
        ' created in create mode. When opening, CheckVersion has already thrown if the file is
        ' missing.
        Me.m_Conn = New SQLiteConnection(NewConnectionString(filePath_p, False))
        Me.m_Conn.Open()

        ' Dataset 作成
        Me.m_Ds = UserDataDb.NewDataSet()
        ' Only T_TDKD and T_IDKT get rowid numbering. The counters start at 0, so the first new
        ' row gets 1 unless a Fill resets the counter.
        For Each tbl As DataTable In {Me.T_TDKD, Me.T_IDKT}
            Me.m_PrevRowIDs(tbl) = 0
            AddHandler tbl.TableNewRow, AddressOf Me.Table_TableNewRow
        Next
        ' The view has no filter, is sorted by rowid, and shows current rows only, so deleted rows
        ' drop out of it.
        Me.m_DvTDKD = New DataView(Me.T_TDKD, "", PrConsts.FLD_ROWID, DataViewRowState.CurrentRows)

        If create Then
            ' テーブル作成 ＆ 初期データ登録
            Using tran = Me.m_Conn.BeginTransaction()
                For Each tbl As DataTable In Me.m_Ds.Tables
                    Using cmd As New SQLiteCommand(CreateTableSql(tbl), Me.m_Conn, tran)
                        cmd.ExecuteNonQuery()
                    End Using
                Next
                tran.Commit()
            End Using
            ' InsertData only adds rows to T_PROP in memory, and UpdateProp then writes them to
            ' the file.
            Me.InsertData()
            Me.UpdateProp()
        End If

    End Sub

    ''' <summary>
    ''' バージョンのチェック
    ''' </summary>
    ''' <param name="filePath_p">ユーザーデータ ファイルパス</param>
    Private Shared Sub CheckVersion(ByVal filePath_p As String)

        Dim version As Tuple(Of Integer?, Integer?)
        Try
            version = GetVersionTemp(filePath_p)
        Catch ex As IO.FileNotFoundException
            ' A missing file is rethrown unchanged, while any other read failure is wrapped in an
            ' ApplicationException.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("ユーザーデータからバージョン情報を取得できませんでした。", ex)
        End Try

        With version
            ' The file is rejected when either version part cannot be read as a number.
            If Not (.Item1.HasValue AndAlso .Item2.HasValue) Then
                Throw New ApplicationException("ユーザーデータにバージョン情報が含まれていません。")
            End If
            ' メジャー番号のみ比較する
            If .Item1 <> Consts.DUsrVersionMajor Then
                ' Only the major number decides. For example, a file at 1-5 opens when the major
                ' version is 1, while 2-0 is rejected, and the message shows both versions as two
                ' digits, e.g. "01 - 00".
                Dim msg_ As String = String.Format("[ユーザーデータ バージョンエラー]{0} " &
                                                 "ユーザーデータが取扱対象外のバージョンです。{0} " &
                                                 "　取扱バージョン　: {1:d2} - {2:d2}{0} " &
                                                 "　現在のバージョン: {3:d2} - {4:d2}{0}{0} " &
                                                 "環境を確認してください。",
                                                 vbCrLf,
                                                 Consts.DUsrVersionMajor, Consts.DUsrVersionMinor,
                                                 .Item1, .Item2)
                Throw New ApplicationException(msg_)
            End If
        End With

    End Sub

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The connection is disposed only through Dispose(True) and only once, because the flag is
        ' set after the first call.
        If Not Me.m_IsDisposed Then
            If disposing Then
                Me.m_Conn.Dispose()
            End If
        End If
        Me.m_IsDisposed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

    Public ReadOnly Property IsDisposed() As Boolean
        Get
            Return Me.m_IsDisposed
        End Get
    End Property

    ''' <summary>
    ''' ユーザーデータ ファイルに一時的に接続し、バージョンを返す。
    ''' </summary>
    ''' <param name="filePath_p">ユーザーデータ ファイルパス</param>
    ''' <returns>バージョンメジャー，マイナー番号を入れたタプル</returns>
    Public Shared Function GetVersionTemp(ByVal filePath_p As String) As Tuple(Of Integer?, Integer?)

        ' The file's existence is checked first, so the caller gets a FileNotFoundException with
        ' the path rather than a SQLite error.
        If Not IO.File.Exists(filePath_p) Then
            Throw New IO.FileNotFoundException(String.Format("ユーザーデータ ファイルが見つかりません:{0}{1}", vbCrLf, filePath_p), filePath_p)
        End If

        ' The connection is read-only and is closed when the Using ends.
        Using conn As New SQLiteConnection(NewConnectionString(filePath_p, True)),
              cmd As New SQLiteCommand(String.Format("SELECT value FROM {0} WHERE section = @section AND key = @key", PrConsts.T_PROP), conn)
            conn.Open()
            Dim toNum_ = Function(key As String)
                             ' One command is reused for both keys, so its parameters are cleared
                             ' on each call. When the key is missing, ExecuteScalar gives Nothing
                             ' and the TryCast passes Nothing on.
                             cmd.Parameters.Clear()
                             cmd.Parameters.AddWithValue("@section", Consts.SEC_SYSTEM)
                             cmd.Parameters.AddWithValue("@key", key)
                             Return StrFunc.ToNumNullable(Of Integer)(TryCast(cmd.ExecuteScalar(), String))
                         End Function
            Return Tuple.Create(toNum_(Consts.KEY_DUsrVersionMajor), toNum_(Consts.KEY_DUsrVersionMinor))
        End Using

    End Function

    Private Shared Function NewConnectionString(ByVal filePath_p As String, ByVal readOnly_p As Boolean) As String
        ' The readOnly_p flag also sets FailIfMissing, so a read-only connection never creates a
        ' file.
        Dim csb As New SQLiteConnectionStringBuilder With {.DataSource = filePath_p, .ReadOnly = readOnly_p, .FailIfMissing = readOnly_p}
        Return csb.ConnectionString
    End Function

    ' ########  スキーマ  ########

    ''' <summary>
    ''' ユーザーデータ DataSet を新規作成する。
    ''' </summary>
    Public Shared Function NewDataSet() As System.Data.DataSet

        ' Three tables are added: T_PROP with the shared key-value layout, then T_TDKD and T_IDKT.
        Dim ds As New DataSet(PrConsts.DatasetName)

        ds.Tables.Add(DataTableHelpers.TKeyValue.NewTable(PrConsts.T_PROP))
        ds.Tables.Add(NewT_TDKD())
        ds.Tables.Add(NewT_IDKT())

        Return ds

    End Function

    Private Shared Function NewT_TDKD() As DataTable

        Dim tbl As DataTable
        Dim pkc As DataColumn
        Dim col As DataColumn

        tbl = New DataTable(PrConsts.T_TDKD)

        pkc = DataTableHelpers.AddColumn(tbl, PrConsts.FLD_ROWID, GetType(Long), True)

        col = DataTableHelpers.AddColumn(tbl, "n1_idou_jiyu", GetType(String), True, -1, "", , "第１年金異動事由")
        col = DataTableHelpers.AddColumn(tbl, "n2_idou_jiyu", GetType(String), True, -1, "", , "第２年金異動事由")
        ' The range is stored as column properties that RecordCorrectionForm.CheckCell reads, e.g.
        ' 0 to 9999999999 for knyu_no.
        col = SetRange(DataTableHelpers.AddColumn(tbl, "knyu_no", GetType(Long), False, -1, , , "加入者番号"), 0L, 9999999999L)
        col = DataTableHelpers.AddColumn(tbl, "simei_kn", GetType(String), False, 40, , , "氏名(カナ)")
        col = DataTableHelpers.AddColumn(tbl, "simei_kj", GetType(String), False, 80, , , "氏名(漢字)")
        col = DataTableHelpers.AddColumn(tbl, "birth_ymd", GetType(Integer), False, -1, , , "生年月日")
        col = DataTableHelpers.AddColumn(tbl, "sex", GetType(String), False, -1, , , "性別")
        col = DataTableHelpers.AddColumn(tbl, "kiso_nen_no", GetType(String), False, 10, , , "基礎年金番号")
        col = DataTableHelpers.AddColumn(tbl, "idou_ymd", GetType(Integer), False, -1, , , "異動年月日")
        col = SetRange(DataTableHelpers.AddColumn(tbl, "n1_base_kyuyo", GetType(Integer), False, -1, , , "第１基準給与"), 0, 9999999)
        col = DataTableHelpers.AddColumn(tbl, "kyoju_kbn", GetType(String), False, -1, , , "居住区分")
        col = DataTableHelpers.AddColumn(tbl, "postal_code", GetType(String), False, 7, , , "郵便番号")
        col = DataTableHelpers.AddColumn(tbl, "addr_kn", GetType(String), False, 240, , , "住所(カナ)")
        col = DataTableHelpers.AddColumn(tbl, "addr_kj", GetType(String), False, 240, , , "住所(漢字)")
        col = DataTableHelpers.AddColumn(tbl, "tel_no", GetType(String), False, 20, , , "電話番号")
        col = DataTableHelpers.AddColumn(tbl, "email", GetType(String), False, 80, , , "メールアドレス")

        ' The rowid column becomes the primary key, which CreateTableSql, UpdateCore and
        ' NewSelectCommand read through tbl.PrimaryKey.
        tbl.Constraints.Add("PK_" & tbl.TableName, pkc, True)
        Return tbl

    End Function

    Private Shared Function NewT_IDKT() As DataTable

        Dim tbl As DataTable
        Dim pkc As DataColumn
        Dim col As DataColumn

        tbl = New DataTable(PrConsts.T_IDKT)

        pkc = DataTableHelpers.AddColumn(tbl, PrConsts.FLD_ROWID, GetType(Long), True)

        col = SetRange(DataTableHelpers.AddColumn(tbl, "knyu_no", GetType(Long), False, -1, , , "加入者番号"), 0L, 9999999999L)
        col = DataTableHelpers.AddColumn(tbl, "simei_kj", GetType(String), False, 80, , , "氏名(漢字)")
        col = DataTableHelpers.AddColumn(tbl, "birth_ymd", GetType(Integer), False, -1, , , "生年月日")
        col = DataTableHelpers.AddColumn(tbl, "sex", GetType(String), False, -1, , , "性別")
        col = DataTableHelpers.AddColumn(tbl, "idou_ymd", GetType(Integer), False, -1, , , "異動年月日")
        col = DataTableHelpers.AddColumn(tbl, "n1_idou_jiyu", GetType(String), True, -1, "", , "第１年金異動事由")
        col = SetRange(DataTableHelpers.AddColumn(tbl, "n1_base_kyuyo", GetType(Integer), False, -1, , , "第１基準給与"), 0, 9999999)
        col = DataTableHelpers.AddColumn(tbl, "n2_idou_jiyu", GetType(String), True, -1, "", , "第２年金異動事由")

        col = DataTableHelpers.AddColumn(tbl, "idou_ymd_teisei", GetType(Integer), False, -1, , , "異動年月日(訂正)")
        col = DataTableHelpers.AddColumn(tbl, "n1_idou_jiyu_teisei", GetType(String), True, -1, "", , "第１年金異動事由(訂正)")
        col = SetRange(DataTableHelpers.AddColumn(tbl, "n1_base_kyuyo_teisei", GetType(Integer), False, -1, , , "第１基準給与(訂正)"), 0, 9999999)
        col = DataTableHelpers.AddColumn(tbl, "n2_idou_jiyu_teisei", GetType(String), True, -1, "", , "第２年金異動事由(訂正)")

        ' delflg takes only 0 or 1 and defaults to 0.
        col = SetRange(DataTableHelpers.AddColumn(tbl, "delflg", GetType(Byte), True, -1, CByte(0), , "チェック済"), CByte(0), CByte(1))

        tbl.Constraints.Add("PK_" & tbl.TableName, pkc, True)
        Return tbl

    End Function

    ''' <summary>
    ''' 数値の範囲を列の拡張プロパティに設定する (TdkdChecker が参照)。
    ''' </summary>
    Private Shared Function SetRange(ByVal col As DataColumn, ByVal minValue As Object, ByVal maxValue As Object) As DataColumn
        ' Both ends are always set together, because CheckCell reads the maximum whenever a
        ' minimum is present.
        col.ExtendedProperties(Consts.EXPROP_MIN_VALUE) = minValue
        col.ExtendedProperties(Consts.EXPROP_MAX_VALUE) = maxValue
        Return col
    End Function

    ''' <summary>
    ''' DataTable の定義から CREATE TABLE 文を作る。
    ''' </summary>
    Private Shared Function CreateTableSql(ByVal tbl As DataTable) As String
        ' String columns map to TEXT and all other types (Long, Integer, Byte) to INTEGER, and a
        ' default is written as a quoted literal. For example, a String column x that does not
        ' allow null and defaults to "0" becomes x TEXT NOT NULL DEFAULT '0'.
        Dim defs = tbl.Columns.Cast(Of DataColumn)().Select(
            Function(c) String.Format("{0} {1}{2}{3}", c.ColumnName,
                                      If(c.DataType Is GetType(String), "TEXT", "INTEGER"),
                                      If(c.AllowDBNull, "", " NOT NULL"),
                                      If(IsDBNull(c.DefaultValue), "", String.Format(" DEFAULT '{0}'", c.DefaultValue))))
        ' The primary key clause comes from tbl.PrimaryKey, giving e.g. "PRIMARY KEY (rowid)".
        Return String.Format("CREATE TABLE {0} ({1}, PRIMARY KEY ({2}))", tbl.TableName, String.Join(", ", defs), ColumnList(tbl.PrimaryKey))
    End Function

    Private Shared Function ColumnList(ByVal cols As IEnumerable(Of DataColumn), Optional ByVal prefix As String = "") As String
        ' With prefix "@", the columns rowid and knyu_no give "@rowid, @knyu_no".
        Return String.Join(", ", cols.Select(Function(c) prefix & c.ColumnName))
    End Function

    ''' <summary>
    ''' 初期データを登録する。
    ''' </summary>
    Private Sub InsertData()

        ' Each array follows T_PROP's column order. The identification number starts at "1", and
        ' the version rows are what GetVersionTemp later reads.
        DataTableHelpers.InsertData(Me.T_PROP, New Object()() {
            New Object() {Consts.SEC_SYSTEM, Consts.KEY_DUsrVersionMajor, Consts.DUsrVersionMajor.ToString(), DBNull.Value},
            New Object() {Consts.SEC_SYSTEM, Consts.KEY_DUsrVersionMinor, Consts.DUsrVersionMinor.ToString(), DBNull.Value},
            New Object() {Consts.SEC_GENERAL, Consts.KEY_IdentNo, "1", "識別番号"},
            New Object() {Consts.SEC_FILES, Consts.KEY_DefaultTdkdDataDir, PrConsts.DEF_DefaultTdkdDataDir, "データ出力フォルダ"}
        })

    End Sub

    ' ########  テーブル・ビュー  ########

    Public ReadOnly Property T_PROP() As DataTable
        Get
            Return Me.m_Ds.Tables(PrConsts.T_PROP)
        End Get
    End Property

    Public ReadOnly Property T_TDKD() As DataTable
        Get
            Return Me.m_Ds.Tables(PrConsts.T_TDKD)
        End Get
    End Property

    Public ReadOnly Property T_IDKT() As DataTable
        Get
            Return Me.m_Ds.Tables(PrConsts.T_IDKT)
        End Get
    End Property

    ''' <summary>
    ''' T_TDKD の rowid 順のビュー
    ''' </summary>
    Public ReadOnly Property DvTDKD() As DataView
        Get
            Return Me.m_DvTDKD
        End Get
    End Property

    ' ########  プロパティ値  ########

    ''' <summary>
    ''' 第２年金データ使用有無 (T_PROP から読んだ値を ResetUseN2 まで保持する)
    ''' </summary>
    Public ReadOnly Property UseN2() As Boolean
        Get
            ' The value is read once and cached. Changes to T_PROP are not seen until ResetUseN2
            ' runs, which FillProp does.
            If Not Me.m_UseN2.HasValue Then
                Me.m_UseN2 = StrFunc.ToBool(DataTableHelpers.TKeyValue.GetValue(Me.T_PROP, Consts.SEC_GENERAL, Consts.KEY_UseN2))
            End If
            Return Me.m_UseN2.Value
        End Get
    End Property

    Public Sub ResetUseN2()
        Me.m_UseN2 = Nothing
    End Sub

    ''' <summary>
    ''' 事業所番号 (未登録は Nothing)
    ''' </summary>
    Public ReadOnly Property JgyoNo() As Integer?
        Get
            ' Unlike UseN2, this value is read from T_PROP on every access.
            Return StrFunc.ToNumNullable(Of Integer)(DataTableHelpers.TKeyValue.GetValue(Me.T_PROP, Consts.SEC_JGYO, Consts.KEY_JgyoNo))
        End Get
    End Property

    ''' <summary>
    ''' 識別番号を 1 加算して登録する。
    ''' </summary>
    Public Sub IncrementIdentNo()
        ' The stored value is read with 1 passed as the fallback. UpdateProp then saves any other
        ' pending T_PROP changes along with the new number.
        Dim identNo As Integer = StrFunc.ToNum(Of Integer)(DataTableHelpers.TKeyValue.GetValue(Me.T_PROP, Consts.SEC_GENERAL, Consts.KEY_IdentNo), 1)
        DataTableHelpers.TKeyValue.SetValue(Me.T_PROP, Consts.SEC_GENERAL, Consts.KEY_IdentNo, (identNo + 1).ToString())
        Me.UpdateProp()
    End Sub

    ' ########  読込・登録  ########

    Public Sub FillProp()
        Me.FillCore(Me.T_PROP)
        Me.ResetUseN2()
    End Sub

    Public Sub FillTdkd()
        Me.FillCore(Me.T_TDKD)
        ' After a fill, the rowid counter is set to the highest loaded rowid, so new rows continue
        ' after it.
        Me.SetPrevRowID(Nothing)
    End Sub

    Public Sub FillIdkt()
        Me.FillCore(Me.T_IDKT)
        ' SetPrevRowID works only on T_TDKD, so T_IDKT calls the core method directly.
        Me.SetPrevRowIDCore(Me.T_IDKT, Nothing)
    End Sub

    Private Sub FillCore(ByVal tbl As DataTable)
        ' The table is cleared so Fill loads a fresh copy instead of merging, and the loaded rows
        ' are Unchanged.
        tbl.Clear()
        Using cmd = Me.NewSelectCommand(tbl), adp As New SQLiteDataAdapter(cmd)
            adp.Fill(tbl)
        End Using
    End Sub

    ''' <returns>反映した行数</returns>
    Public Function UpdateProp() As Integer
        Return Me.UpdateCore(Me.T_PROP)
    End Function

    ''' <returns>反映した行数</returns>
    Public Function UpdateTdkd() As Integer
        Return Me.UpdateCore(Me.T_TDKD)
    End Function

    ''' <returns>反映した行数</returns>
    Public Function UpdateIdkt() As Integer
        Return Me.UpdateCore(Me.T_IDKT)
    End Function

    ''' <summary>
    ''' テーブルの変更をファイルに反映する。すべて反映できた場合のみ確定し、AcceptChanges する。
    ''' </summary>
    Private Function UpdateCore(ByVal tbl As DataTable) As Integer

        ' All columns are written on insert and update, and keys only identify the row.
        Dim cols = tbl.Columns.Cast(Of DataColumn)().ToArray()
        Dim keys = tbl.PrimaryKey
        ' With keys and " AND ", "@o_" this gives e.g. "rowid = @o_rowid".
        Dim assigns = Function(cs As IEnumerable(Of DataColumn), sep As String, prefix As String) _
            String.Join(sep, cs.Select(Function(c) String.Format("{0} = {1}{0}", c.ColumnName, prefix)))
        Dim ret As Integer

        ' AcceptChangesDuringUpdate is False so row states stay as they are until both updates
        ' succeed. If any statement throws, the transaction is disposed without a commit and the
        ' table keeps its changes.
        Using tran = Me.m_Conn.BeginTransaction(),
              adp As New SQLiteDataAdapter() With {.AcceptChangesDuringUpdate = False}

            adp.InsertCommand = NewUpdateCommand(String.Format("INSERT INTO {0} ({1}) VALUES ({2})", tbl.TableName, ColumnList(cols), ColumnList(cols, "@")), cols, New DataColumn() {}, tran)
            ' UPDATE sets every column, rowid included, and finds the stored row by its original
            ' rowid.
            adp.UpdateCommand = NewUpdateCommand(String.Format("UPDATE {0} SET {1} WHERE {2}", tbl.TableName, assigns(cols, ", ", "@"), assigns(keys, " AND ", "@o_")), cols, keys, tran)
            adp.DeleteCommand = NewUpdateCommand(String.Format("DELETE FROM {0} WHERE {1}", tbl.TableName, assigns(keys, " AND ", "@o_")), New DataColumn() {}, keys, tran)

            ' 削除を先に反映する (振り直した rowid が削除前の行と重ならないように)
            ret = adp.Update(tbl.Select("", "", DataViewRowState.Deleted))
            ' Inserts and updates go in a second pass, after the deletions.
            ret += adp.Update(tbl.Select("", "", DataViewRowState.ModifiedCurrent Or DataViewRowState.Added))
            tran.Commit()
        End Using

        ' Changes are accepted only after the commit, and deleted rows leave the table at this
        ' point.
        tbl.AcceptChanges()
        Return ret

    End Function

    ''' <summary>
    ''' 値を列から (@列名)、キーを元の値から (@o_列名) 取る更新コマンドを作る。
    ''' </summary>
    Private Function NewUpdateCommand(ByVal sql As String, ByVal cols As IEnumerable(Of DataColumn), ByVal keys As IEnumerable(Of DataColumn), ByVal tran As SQLiteTransaction) As SQLiteCommand
        ' SourceColumn lets the adapter fill the parameters row by row. Keys use the Original
        ' version, so a row whose rowid changed still finds its stored row.
        Dim cmd As New SQLiteCommand(sql, Me.m_Conn, tran)
        For Each c In cols
            cmd.Parameters.Add(New SQLiteParameter("@" & c.ColumnName) With {.SourceColumn = c.ColumnName})
        Next
        For Each c In keys
            cmd.Parameters.Add(New SQLiteParameter("@o_" & c.ColumnName) With {.SourceColumn = c.ColumnName, .SourceVersion = DataRowVersion.Original})
        Next
        Return cmd
    End Function

    Private Function NewSelectCommand(ByVal tbl As DataTable) As SQLiteCommand
        ' Rows are read in primary key order, so filled tables arrive in rowid order.
        Return New SQLiteCommand(String.Format("SELECT {0} FROM {1} ORDER BY {2}", ColumnList(tbl.Columns.Cast(Of DataColumn)()), tbl.TableName, ColumnList(tbl.PrimaryKey)), Me.m_Conn)
    End Function

    ''' <summary>
    ''' 登録済みの T_TDKD を rowid 順に読むコマンド
    ''' </summary>
    Public Function Cmd_T_TDKD_Select() As SQLiteCommand
        Return Me.NewSelectCommand(Me.T_TDKD)
    End Function

    ''' <summary>
    ''' 登録済みの T_IDKT を rowid 順に読むコマンド
    ''' </summary>
    Public Function Cmd_T_IDKT_Select() As SQLiteCommand
        Return Me.NewSelectCommand(Me.T_IDKT)
    End Function

    ''' <summary>
    ''' 登録済みの T_IDKT の行数を返すコマンド
    ''' </summary>
    Public Function Cmd_T_IDKT_Select_Cnt() As SQLiteCommand
        ' The count is of rows stored in the file, not of the rows in memory.
        Return New SQLiteCommand(String.Format("SELECT COUNT(*) FROM {0}", PrConsts.T_IDKT), Me.m_Conn)
    End Function

    ' ########  rowid  ########

    ''' <summary>
    ''' T_TDKD で最後に振った rowid を設定する。
    ''' </summary>
    ''' <param name="prevRowID">Nothing の場合は、いまある行 (削除した行を含む) の最大値 (行がなければ 0)</param>
    Public Sub SetPrevRowID(ByVal prevRowID As Long?)
        Me.SetPrevRowIDCore(Me.T_TDKD, prevRowID)
    End Sub

    Private Sub SetPrevRowIDCore(ByVal tbl As DataTable, ByVal prevRowID As Long?)
        ' A given value is used as it is. Otherwise the maximum rowid is taken over all rows,
        ' reading deleted rows through their Original version because their Current version cannot
        ' be read. DefaultIfEmpty gives 0 for an empty table. For example, rows 1, 2 and 5 with 5
        ' deleted give 5, so the next new row gets 6.
        Me.m_PrevRowIDs(tbl) = If(prevRowID, tbl.Rows.Cast(Of DataRow)().Select(
            Function(r) r.Field(Of Long)(PrConsts.FLD_ROWID, If(r.RowState = DataRowState.Deleted, DataRowVersion.Original, DataRowVersion.Current))).
            DefaultIfEmpty().Max())
    End Sub

    Private Sub Table_TableNewRow(ByVal sender As Object, ByVal e As DataTableNewRowEventArgs)
        Dim tbl = DirectCast(sender, DataTable)
        ' Every NewRow call uses up a number, even for a row that is never added.
        Me.m_PrevRowIDs(tbl) += 1
        e.Row(PrConsts.FLD_ROWID) = Me.m_PrevRowIDs(tbl)
    End Sub

    ' ########  保守  ########

    ''' <summary>
    ''' ファイルを整理 (VACUUM) する。
    ''' </summary>
    ''' <param name="force">空きページがなくても実行する場合 True</param>
    ''' <returns>実行前の空きページ数</returns>
    Public Function ExecuteVacuum(ByVal force As Boolean) As Integer
        Dim freePages As Integer
        ' freelist_count is the number of unused pages in the file.
        Using cmd As New SQLiteCommand("PRAGMA freelist_count", Me.m_Conn)
            freePages = CInt(cmd.ExecuteScalar())
            ' VACUUM is skipped when there are no free pages, unless force is True, and the count
            ' returned is always the one read before the vacuum.
            If force OrElse freePages > 0 Then
                cmd.CommandText = "VACUUM"
                cmd.ExecuteNonQuery()
            End If
        End Using
        Return freePages
    End Function

    ' ########  定数  ########
    Public Class Consts

        ''' <summary>
        ''' The major version is written into new files and compared on every open; the minor
        ''' version is only written.
        ''' </summary>
        Public Shared ReadOnly DUsrVersionMajor As Integer = 1
        Public Shared ReadOnly DUsrVersionMinor As Integer = 0

        ' 列の拡張プロパティ
        Public Shared ReadOnly EXPROP_MIN_VALUE As String = "MinValue"
        ''' <summary>
        ''' These names are the keys under which SetRange stores a column's range, and CheckCell
        ''' reads them back with GetExProp.
        ''' </summary>
        Public Shared ReadOnly EXPROP_MAX_VALUE As String = "MaxValue"

        ''' <summary>
        ''' TC_KYOJU_KBN の「海外」
        ''' </summary>
        Public Shared ReadOnly KYOJU_KBN__FOREIGN As String = "2"
        ''' <summary>
        ''' 居住区分が海外の場合の郵便番号
        ''' </summary>
        Public Shared ReadOnly POSTAL_CODE__VOID As String = "0000000"

        ' システム設定
        Public Shared ReadOnly SEC_SYSTEM As String = "System"

        Public Shared ReadOnly KEY_DUsrVersionMajor As String = "$DUsrVersionMajor"
        Public Shared ReadOnly KEY_DUsrVersionMinor As String = "$DUsrVersionMinor"

        ' 一般 (キーは画面のコントロール名から先頭 3 文字を除いたもの)
        Public Shared ReadOnly SEC_GENERAL As String = "General"
        ''' <summary>
        ''' The identification number is raised by one after each report output.
        ''' </summary>
        Public Shared ReadOnly KEY_IdentNo As String = "IdentNo"
        Public Shared ReadOnly KEY_UseN2 As String = "UseN2"
        Public Shared ReadOnly KEY_AutoInputHistory As String = "AutoInputHistory"

        ' ファイル
        Public Shared ReadOnly SEC_FILES As String = "Files"
        Public Shared ReadOnly KEY_DefaultTdkdDataDir As String = "DefaultTdkdDataDir"

        ' 事業所情報
        Public Shared ReadOnly SEC_JGYO As String = "Jgyo"
        Public Shared ReadOnly KEY_JgyoNo As String = "JgyoNo"

        Private Sub New()
        End Sub

    End Class

    Protected Class PrConsts

        Public Shared ReadOnly DatasetName As String = "AO00000_DUsr"

        Public Shared ReadOnly T_PROP As String = "T_PROP"
        Public Shared ReadOnly T_TDKD As String = "T_TDKD"
        Public Shared ReadOnly T_IDKT As String = "T_IDKT"

        ''' <summary>
        ''' rowid is the primary key of both data tables, the sort key of DvTDKD and the column that
        ''' Table_TableNewRow numbers.
        ''' </summary>
        Public Shared ReadOnly FLD_ROWID As String = "rowid"

        ' データ出力フォルダ (配布直後の _FILES)
        Public Shared ReadOnly DEF_DefaultTdkdDataDir As String = ".\_FILES"

        Private Sub New()
        End Sub

    End Class

End Class
