' Extends ADO.NET types: it filters a DataTable down to rows that are not deleted or detached,
' reads a row's column as text, and turns a DbCommand into a lazily read sequence of records. Both
' AsEnumerable forms execute the command only when enumeration starts and keep the reader open
' until the loop ends or is abandoned, so the connection must stay open for that whole time.
Imports System.Data.Common
Imports System.Runtime.CompilerServices

''' <summary>
''' データ（DataTable・DataRow・DataColumn・DbCommand）の拡張メソッドを定義します。
''' </summary>
Public Module Extension_Data

    ''' <summary>削除されていない行（Deleted・Detached 以外）を列挙します。</summary>
    <Extension()>
    Public Function AsCurrentRows(ByVal dt As DataTable) As IEnumerable(Of DataRow)
        ' A row is kept when neither the Deleted nor the Detached flag is set in RowState, so
        ' Added, Modified and Unchanged rows pass.
        Return dt.Rows.Cast(Of DataRow)().Where(Function(r) (r.RowState And (DataRowState.Deleted Or DataRowState.Detached)) = 0)
    End Function

    ''' <summary>列の値を文字列で返します。DBNull は空文字になります。</summary>
    <Extension()>
    Public Function Nvl(ByVal row As DataRow, ByVal columnName As String) As String
        Return DbFunc.Nvl(row(columnName))
    End Function

    ''' <summary>列の拡張プロパティを返します。なければ Nothing です。</summary>
    <Extension()>
    Public Function GetExProp(ByVal col As DataColumn, ByVal key As String) As Object
        Return col.ExtendedProperties(key)
    End Function

    ''' <summary>コマンドを実行し、各レコードの値の配列を列挙します。</summary>
    <Extension()>
    Public Iterator Function AsEnumerable(ByVal cmd As DbCommand) As IEnumerable(Of Object())
        Using reader As DbDataReader = cmd.ExecuteReader()
            While reader.Read()
                ' A new array for each record, because the caller may keep earlier arrays that
                ' reuse would overwrite.
                Dim values(reader.FieldCount - 1) As Object
                reader.GetValues(values)
                Yield values
            End While
        End Using
    End Function

    ''' <summary>コマンドを実行し、各レコードを selector で変換して列挙します。</summary>
    <Extension()>
    Public Iterator Function AsEnumerable(Of T)(ByVal cmd As DbCommand, ByVal selector As Func(Of IDataRecord, T)) As IEnumerable(Of T)
        Using reader As DbDataReader = cmd.ExecuteReader()
            While reader.Read()
                ' The record handed to selector is valid only until the next Read, so selector
                ' must copy values out.
                Yield selector(reader)
            End While
        End Using
    End Function

End Module
