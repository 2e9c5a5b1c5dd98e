' Builds ADO.NET DataTables whose columns map to XML attributes or elements, and reads and writes
' rows in them. AddColumn is the shared column factory, and the nested TKeyValue and TCode classes
' call it to build fixed schemas. AddRelation links tables in a DataSet, and InsertData fills a
' table from object arrays. TKeyValue keeps one row per section/key pair under a composite primary
' key, and GetValue, SetValue and DeleteKey find rows through Rows.Find on that key, so they need
' a table made by TKeyValue.NewTable.
Imports BelviVio.Pelnolor.Libs

Public MustInherit Class DataTableHelpers

    ''' <summary>
    ''' Options are applied only when they differ from their sentinels: maxLength -1, defaultValue
    ''' Nothing and caption Nothing leave the DataColumn defaults in place, while mapping is always
    ''' assigned. The column is returned so callers can reuse it in a key.
    ''' </summary>
    Public Shared Function AddColumn(dt As DataTable, columnName As String, dataType As Type, Optional notNull As Boolean = False,
            Optional maxLength As Integer = -1, Optional defaultValue As Object = Nothing, Optional mapping As MappingType = MappingType.Element, Optional caption As String = Nothing) As DataColumn
        Dim dc As DataColumn = dt.Columns.Add(columnName, dataType)
        ' notNull is inverted here: True gives AllowDBNull False, so rows must supply a value, and
        ' the default False keeps the column nullable.
        dc.AllowDBNull = notNull = False

        If maxLength <> -1 Then
            dc.MaxLength = maxLength
        End If

        If defaultValue IsNot Nothing Then
            dc.DefaultValue = defaultValue
        End If

        dc.ColumnMapping = mapping

        If caption IsNot Nothing Then
            dc.Caption = caption
        End If

        Return dc
    End Function

    Public Shared Function AddRelation(ds As DataSet, relationName As String,
            parentTableName As String, parentColumnName As String, childTableName As String, childColumnName As String, nested As Boolean) As DataRelation
        ' Tables and columns are looked up by name, so every name must already exist in the
        ' DataSet.
        Dim dr As DataRelation = ds.Relations.Add(relationName, ds.Tables(parentTableName).Columns(parentColumnName), ds.Tables(childTableName).Columns(childColumnName))
        ' When nested is True, child rows are written inside their parent row's element when the
        ' DataSet is written as XML.
        dr.Nested = nested
        Return dr
    End Function

    ''' <summary>
    ''' マスター データを格納
    ''' </summary>
    ''' <param name="dt">データテーブル</param>
    ''' <param name="data">格納するデータの 1 次元配列。</param>
    Public Shared Sub InsertData(dt As DataTable, data As IEnumerable(Of Object()))
        ' Each array fills the columns by position, so its element order must match the table's
        ' column order, and an array longer than the column count makes Rows.Add throw.
        For Each row As Object() In data
            dt.Rows.Add(row)
        Next
    End Sub

    ''' <summary>
    ''' キー値テーブル
    ''' </summary>
    Public Class TKeyValue
        Protected Sub New()
        End Sub

        ''' <summary>
        ''' キー値テーブルを作成
        ''' </summary>
        Public Shared Function NewTable(tableName As String) As DataTable
            If String.IsNullOrEmpty(tableName) Then
                Throw New ArgumentException("tableName")
            End If

            Dim dt As DataTable = New DataTable(tableName)

            ' Section and key are non-null XML attributes, and value and notes are nullable
            ' elements. SetValue adds rows by position and relies on this column order.
            Dim sectionColumn As DataColumn = AddColumn(dt, Consts.SECTION, GetType(String), True, -1, Nothing, MappingType.Attribute)
            Dim keyColumn As DataColumn = AddColumn(dt, Consts.KEY, GetType(String), True, -1, Nothing, MappingType.Attribute)
            AddColumn(dt, Consts.VALUE, GetType(String), False, -1, Nothing, MappingType.Element)
            AddColumn(dt, Consts.NOTES, GetType(String), False, -1, Nothing, MappingType.Element)

            ' The True argument makes this unique constraint the primary key, which Rows.Find
            ' requires. It also rejects a second row with the same section and key.
            dt.Constraints.Add("PK_" & dt.TableName, New DataColumn() {sectionColumn, keyColumn}, True)

            Return dt
        End Function

        ''' <summary>
        ''' キー項目から値を取得
        ''' </summary>
        ''' <param name="dt">テーブル</param>
        ''' <param name="section">セクション</param>
        ''' <returns>値</returns>
        Public Shared Function GetValue(dt As DataTable, section As String, key As String) As String
            If dt Is Nothing Then
                Throw New ArgumentNullException("dt")
            End If

            If String.IsNullOrWhiteSpace(section) Then
                Throw New ArgumentException("section")
            End If

            If String.IsNullOrWhiteSpace(key) Then
                Throw New ArgumentException("key")
            End If

            ' Section must come before key to match the primary key's column order.
            Dim dr As DataRow = dt.Rows.Find(New Object() {section, key})
            If dr Is Nothing Then
                Return Nothing
            End If
            Return dr.Nvl(Consts.VALUE)
        End Function

        ''' <summary>
        ''' キー項目から値を設定
        ''' </summary>
        ''' <param name="dt">テーブル</param>
        ''' <param name="section">セクション</param>
        ''' <param name="key">キー</param>
        ''' <param name="value">値</param>
        Public Shared Sub SetValue(dt As DataTable, section As String, key As String, value As String)
            If dt Is Nothing Then
                Throw New ArgumentNullException("dt")
            End If

            If String.IsNullOrWhiteSpace(section) Then
                Throw New ArgumentException("section")
            End If

            If String.IsNullOrWhiteSpace(key) Then
                Throw New ArgumentException("key")
            End If

            Dim dr As DataRow = dt.Rows.Find(New Object() {section, key})
            If dr Is Nothing Then
                ' A missing pair is added with notes set to DBNull. An existing row keeps its
                ' notes, and only its value is replaced.
                dt.Rows.Add(New Object() {section, key, value, System.DBNull.Value})
            Else
                dr.SetField(Of String)(Consts.VALUE, value)
            End If
        End Sub

        ''' <summary>
        ''' キー項目から削除
        ''' </summary>
        ''' <param name="dt">テーブル</param>
        ''' <param name="section">セクション</param>
        ''' <param name="key">キー</param>
        ''' <returns>存在した場合に true</returns>
        Public Shared Function DeleteKey(dt As DataTable, section As String, key As String) As Boolean
            If dt Is Nothing Then
                Throw New ArgumentNullException("dt")
            End If

            If String.IsNullOrWhiteSpace(section) Then
                Throw New ArgumentException("section")
            End If

            If String.IsNullOrWhiteSpace(key) Then
                Throw New ArgumentException("key")
            End If

            Dim dr As DataRow = dt.Rows.Find(New Object() {section, key})
            If dr Is Nothing Then
                Return False
            End If

            ' Delete only marks a previously accepted row as Deleted until AcceptChanges, but it
            ' removes a row added since then at once.
            dr.Delete()
            Return True
        End Function

        Public Class Consts
            Public Shared ReadOnly SECTION As String = "section"
            Public Shared ReadOnly KEY As String = "key"
            Public Shared ReadOnly VALUE As String = "value"
            Public Shared ReadOnly NOTES As String = "notes"

            Protected Sub New()
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' コード マスター テーブル
    ''' </summary>
    Public Class TCode
        Protected Sub New()
        End Sub


        ''' <summary>
        ''' With definePrimaryKey False, duplicate codes are accepted, and Rows.Find on the table
        ''' throws because it has no primary key.
        ''' </summary>
        Public Shared Function NewTable(codeName As String, definePrimaryKey As Boolean) As DataTable

            If String.IsNullOrEmpty(codeName) Then
                Throw New ArgumentException("codeName")
            End If

            Dim dt As DataTable = New DataTable(codeName)

            Dim codeColumn As DataColumn = AddColumn(dt, Consts.CODE, GetType(String), True, -1, Nothing, MappingType.Attribute)
            AddColumn(dt, Consts.TEXT_L, GetType(String), False)
            AddColumn(dt, Consts.TEXT_S, GetType(String), False)

            If definePrimaryKey Then
                dt.Constraints.Add("PK_" & dt.TableName, codeColumn, True)
            End If

            Return dt
        End Function

        Public Class Consts
            Public Shared ReadOnly CODE As String = "code"
            Public Shared ReadOnly TEXT_L As String = "text_l"
            Public Shared ReadOnly TEXT_S As String = "text_s"

            Protected Sub New()
            End Sub
        End Class
    End Class


End Class
