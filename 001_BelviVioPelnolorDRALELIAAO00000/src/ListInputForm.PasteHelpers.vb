Imports BelviVio.Pelnolor.Libs

Partial Public Class ListInputForm

#Region "追加貼り付け・取込"

    ''' <summary>
    ''' クリップボードに貼り付けできる形式のデータがあるか
    ''' </summary>
    ''' <param name="unacceptable">クリップボードのデータ形式 (空の時は Nothing)</param>
    Private Function CanPaste(ByRef unacceptable As String) As Boolean
        ' Clipboard.GetDataObject can return Nothing, so the format list falls back to an empty
        ' array and the later lookup gets Nothing too.
        Dim dataObj = Clipboard.GetDataObject()
        Dim formats = If(dataObj?.GetFormats(), New String() {})
        ' unacceptable is filled whether or not a usable format is found, with every format on the
        ' clipboard joined by ", ", or Nothing when there are none.
        unacceptable = If(formats.Length = 0, Nothing, String.Join(", ", formats))
        Return GetPasteFormat(dataObj) IsNot Nothing
    End Function

    ''' <summary>
    ''' クリップボードの各行を、一覧の列の並びで行として追加する
    ''' </summary>
    ''' <returns>追加した行数</returns>
    Private Function DoPaste(ew As ErrorLogWriter) As Integer
        ' DoPaste expects CanPaste to have returned True, because GetPasteFormat gives Nothing
        ' when the clipboard holds no known format.
        Dim dataObj = Clipboard.GetDataObject()
        ' コピー (CopyRows) と同じ列の並び
        Dim cols = dgvData.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) _tdkdTable.Columns(c.DataPropertyName))
        ' The values on each line are matched to these columns by position, in the grid's column
        ' collection order.
        Return TdkdIO.InsertTdkdData(cols, GetPasteFormat(dataObj).ToLines(dataObj), ew)
    End Function

    ''' <summary>
    ''' 貼り付けに使うデータ形式 (ClipbrdFunc.GetFormats の順で最初にあるもの)
    ''' </summary>
    Private Shared Function GetPasteFormat(dataObj As IDataObject) As ClipbrdFunc.DataFormatItem
        If dataObj Is Nothing Then Return Nothing
        ' When several known formats are present, the first one in ClipbrdFunc.GetFormats order
        ' wins, not the clipboard's own order.
        Return ClipbrdFunc.GetFormats().FirstOrDefault(Function(f) dataObj.GetDataPresent(f.DataFormat))
    End Function

    Private Function CreatePasteErrTitle() As String
        ' The title carries the current local time to the second, in yyyy/MM/dd HH:mm:ss form, so
        ' each error run can be told apart.
        Return $"貼り付けエラー ({Now:yyyy/MM/dd HH:mm:ss})"
    End Function

    Private Function CreateImportErrTitle() As String
        Return $"取り込みエラー ({Now:yyyy/MM/dd HH:mm:ss})"
    End Function

    ''' <summary>
    ''' すべての行を削除する (登録は呼び出し側)
    ''' </summary>
    Private Sub DeleteAllRows()
        ' The current rows are copied to an array first, because each Delete changes a row's state
        ' while the loop runs. The rows are only marked deleted until the table is registered.
        For Each row In _tdkdTable.AsCurrentRows().ToArray()
            row.Delete()
        Next
    End Sub

#End Region

End Class
