' Row header cell that paints the row number and its own translucent error icon in place of the
' standard header content. Paint lets the base cell draw with the ErrorIcon part removed. It then
' draws the number right-aligned, in a colour chosen from the current cell's dirty state or from
' the bound DataRow's RowState. Last, when error text exists, it draws an icon near the cell's
' top-left corner. The icon size comes from the grid when it implements IGetIconSize, otherwise
' from a 1×1 fallback, and the bitmap and its opacity come from DgvUnit.
Imports System.ComponentModel
Imports System.Drawing.Imaging

Namespace Controls
    ''' <summary>
    ''' エラーアイコン位置変更用の行ヘッダー
    ''' </summary>
    <ToolboxItem(False)>
    Public Class DgvRowNumHeaderCellPx
        Inherits System.Windows.Forms.DataGridViewRowHeaderCell

        'フィールドを static にし、１度きっしか定義しない
        Private Shared ReadOnly s_IconSize As New Size(1, 1)


        ''' <summary>
        ''' エラーアイコンの描画矩形を取得します。
        ''' </summary>
        ''' <param name="g">描画に使う Graphics</param>
        ''' <param name="cellStyle">対象のセルの DataGridViewCellStyle</param>
        ''' <param name="rowIndex">行位置</param>
        ''' <returns>常に Rectangle.Empty</returns>
        Protected Overrides Function GetErrorIconBounds(ByVal g As Graphics, ByVal cellStyle As DataGridViewCellStyle, ByVal rowIndex As Integer) As Rectangle
            ' Reports no error-icon area to the base header cell. The visible icon is placed by
            ' Paint through GetIconBounds instead.
            Return Rectangle.Empty
        End Function

        ''' <summary>
        ''' エラーアイコンの描画矩形を取得します。
        ''' </summary>
        ''' <remarks>
        ''' 内部でのみ使用。
        ''' </remarks>
        Private Function GetIconBounds(ByVal iconBounds As Rectangle, ByVal cellAlignment As DataGridViewContentAlignment) As Rectangle
            ' The icon is pinned 2 px from the left and 1 px from the top of the cell. For
            ' example, a 16×16 icon in a cell at (0, 40) ends up at (2, 41) once Paint offsets it
            ' by the cell location.
            iconBounds.X = 2
            iconBounds.Y = 1
            Return iconBounds
        End Function

        ''' <summary>
        ''' エラーアイコンを描画します。
        ''' </summary>
        <DebuggerStepThrough()>
        Private Sub DrawErrorIcon(ByVal g As Graphics, ByVal iconBounds As Rectangle, ByVal errorText As String)
            ' Nothing is drawn for an all-zero rectangle.
            If iconBounds.IsEmpty Then Return

            ' The bitmap is chosen from the error text and comes from DgvUnit's shared cache, so
            ' it is not disposed here. Only the ImageAttributes created for this call is disposed.
            Dim iconBmp As Bitmap = DgvUnit.GetMaskedImageFromMessage(errorText)
            Using ia As ImageAttributes = DgvUnit.GetAlphaImageAttributes(DgvUnit.IMAGE_ALPHA)
                ' Scales the whole source bitmap into iconBounds and applies DgvUnit.IMAGE_ALPHA
                ' (0.66) as opacity through the colour matrix.
                g.DrawImage(iconBmp, iconBounds, 0, 0, iconBmp.Width, iconBmp.Height, GraphicsUnit.Pixel, ia)
            End Using
        End Sub

        ''' <summary>
        ''' 行番号を描画します。
        ''' </summary>
        ''' <param name="g">描画に使う Graphics</param>
        ''' <param name="cellBounds">セルの矩形</param>
        ''' <param name="foreColor">文字色</param>
        ''' <param name="rowIndex">行位置</param>
        ''' <remarks>
        ''' 内部でのみ使用。
        ''' </remarks>
        Private Sub DrawRowNum(ByVal g As Graphics, ByVal cellBounds As Rectangle, ByVal foreColor As Color, ByVal rowIndex As Integer)
            Dim dgv As DataGridView = DataGridView
            ' The text area is inset 2 px on the left and 1 px on the right. For example, a 41 px
            ' wide header at X=0 gives a text rectangle starting at X=2 with width 38.
            Dim textRect As New Rectangle(cellBounds.X + 2, cellBounds.Y, cellBounds.Width - 2 - 1, cellBounds.Height)
            Dim rowNumText As String
            ' The grid's new-row line shows "*". Every other row shows its 1-based index, so row
            ' index 0 displays "1".
            If rowIndex = dgv.NewRowIndex Then
                rowNumText = "*"
            Else
                rowNumText = (rowIndex + 1).ToString()
            End If
            ' Draws a right-aligned, vertically centred single line in the header font. NoPrefix
            ' keeps "&" literal, and the Preserve flags keep the clip and translation already set
            ' on the Graphics.
            TextRenderer.DrawText(g, rowNumText, dgv.RowHeadersDefaultCellStyle.Font, textRect, foreColor, TextFormatFlags.NoPrefix Or
                                  TextFormatFlags.Right Or TextFormatFlags.SingleLine Or TextFormatFlags.VerticalCenter Or
                                  TextFormatFlags.PreserveGraphicsClipping Or TextFormatFlags.PreserveGraphicsTranslateTransform)
        End Sub

        ''' <summary>
        ''' 文字色を取得します。
        ''' </summary>
        ''' <param name="dgv">対象の DataGridView</param>
        ''' <param name="rowIndex_p">行位置</param>
        ''' <param name="isCurrentRow">現在行かを示す値</param>
        ''' <returns>文字色オジェクト</returns>
        ''' <remarks>
        ''' 内部でのみ使用。
        ''' </remarks>
        Private Function GetForeColor(ByVal dgv As DataGridView, ByVal rowIndex_p As Integer, ByVal isCurrentRow As Boolean) As Color

            ' The current row's editing state wins over its data state. An uncommitted cell edit
            ' takes precedence over a dirty row, and the bound DataRow is consulted only when
            ' neither applies.
            If isCurrentRow Then
                If dgv.IsCurrentCellDirty Then
                    Return PjColors.ROWH_CURRENT_DIRTY_CELL_FORE
                ElseIf dgv.IsCurrentRowDirty Then
                    Return PjColors.ROWH_CURRENT_DIRTY_ROW_FORE
                End If
            End If

            ' Rows without a DataRow (unbound grid, or an index past the view) fall back to the
            ' default header colour.
            Dim rowv As DataRow = GetDataRow(dgv, rowIndex_p)
            If rowv IsNot Nothing Then
                ' Only Added and Modified rows get distinct colours. Unchanged, Deleted and
                ' Detached rows use ROWH_FORE.
                Select Case rowv.RowState
                    Case DataRowState.Added
                        Return PjColors.ROWH_ADD_FORE
                    Case DataRowState.Modified
                        Return PjColors.ROWH_MODIFIED_FORE
                    Case Else
                        Return PjColors.ROWH_FORE
                End Select
            End If
            Return PjColors.ROWH_FORE
        End Function

        ''' <summary>
        ''' DataGridView にバインドされた DataView から、指定位置の DataRow オジェクトを取得します。
        ''' </summary>
        ''' <param name="dgv">対象の DataGridView</param>
        ''' <param name="rowIndex_p">行位置</param>
        ''' <returns>DataRow オジェクト</returns>
        ''' <remarks>
        ''' 内部でのみ使用。
        ''' DataSource が BindingSource である前提のロジックです。
        ''' </remarks>
        Private Function GetDataRow(ByVal dgv As DataGridView, ByVal rowIndex_p As Integer) As DataRow
            'BindingSource が前提。固定行(タイトル行等)の取得は考慮されていません。
            Dim bs As System.Windows.Forms.BindingSource = TryCast(dgv.DataSource, System.Windows.Forms.BindingSource)
            ' Only a BindingSource or a DataView is accepted. A grid with no DataSource, or with
            ' any other source, has no DataRow here, so Nothing is returned and GetForeColor
            ' falls back to the default colour.
            Dim rowv As DataView
            ' A BindingSource is resolved to its DataView through InternalDataView. Otherwise the
            ' DataSource itself must be a DataView.
            If bs IsNot Nothing Then
                rowv = bs.InternalDataView()
            Else
                rowv = TryCast(dgv.DataSource, DataView)
                If rowv Is Nothing Then
                    Return Nothing
                End If
            End If

            ' An index at or beyond the view's Count returns Nothing instead of throwing. For
            ' example, index 5 on a 5-row view returns Nothing.
            If (rowIndex_p >= rowv.Count) Then Return Nothing

            ' The grid row index is used directly as the view position, so this relies on the grid
            ' rows being in the same order as the DataView.
            Return rowv(rowIndex_p).Row
        End Function

        ''' <summary>
        ''' ヘッダーのセルを描画します。
        ''' </summary>
        <DebuggerStepThrough()>
        Protected Overrides Sub Paint(ByVal g As System.Drawing.Graphics,
                                      ByVal clipBounds As System.Drawing.Rectangle,
                                      ByVal cellBounds As System.Drawing.Rectangle,
                                      ByVal rowIndex As Integer,
                                      ByVal cellState As System.Windows.Forms.DataGridViewElementStates,
                                      ByVal value As Object,
                                      ByVal formattedValue As Object,
                                      ByVal errorText As String,
                                      ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle,
                                      ByVal advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle,
                                      ByVal paintParts As DataGridViewPaintParts)

            Dim dgv As DataGridView = DataGridView
            Dim foreColor As Color

            ' With no current cell, CurrentCellAddress.Y is -1, so no row counts as current.
            Dim isCurrentRow As Boolean = (rowIndex = dgv.CurrentCellAddress.Y)

            '行選択の色を抑止 (特殊モード用)
            If isCurrentRow AndAlso dgv.Rows.GetRowCount(DataGridViewElementStates.Selected) = 0 Then
                ' When no row at all is selected, the current row's header is still painted as
                ' selected.
                cellState = cellState Or DataGridViewElementStates.Selected
            End If

            ' This runs after the forcing above, so the forced Selected flag is also removed when
            ' the grid has lost focus while its own form is active.
            cellState = DgvUnit.GetHiddenSelectedState(dgv, cellState)

            'この行ヘッダーはエラーアイコンを独自描画のため、ここで描画するかのフラグ
            Dim isNeedPaintIcon As Boolean = (paintParts And DataGridViewPaintParts.ErrorIcon) <> 0
            ' Removing ErrorIcon from paintParts stops the base class from painting its standard
            ' icon.
            paintParts = paintParts And Not DataGridViewPaintParts.ErrorIcon

            'まず標準の実装に委譲
            'エラーアイコンは出力させないモードで
            MyBase.Paint(g, clipBounds, cellBounds, rowIndex, cellState,
                                value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)

            ' The number is drawn after the base paint so it lies on top of the background. It is
            ' drawn whatever paintParts requests.
            foreColor = GetForeColor(dgv, rowIndex, isCurrentRow)
            DrawRowNum(g, cellBounds, foreColor, rowIndex)

            ' The icon is drawn only when the caller asked for ErrorIcon and the row has non-empty
            ' error text.
            If isNeedPaintIcon AndAlso Not String.IsNullOrEmpty(errorText) Then
                Dim gis As IGetIconSize = TryCast(dgv, IGetIconSize)

                ' A grid that does not implement IGetIconSize gets the 1×1 fallback size.
                Dim iconSize As Size = If(gis IsNot Nothing, gis.IconSize, s_IconSize)
                Dim errIconBounds As Rectangle = New Rectangle(0, 0,
                                                               iconSize.Width,
                                                               iconSize.Height)
                errIconBounds = GetIconBounds(errIconBounds, cellStyle.Alignment)
                ' GetIconBounds yields cell-relative coordinates; offsetting by the cell location
                ' turns them into the grid coordinates that g uses.
                errIconBounds.Offset(cellBounds.Location)

                DrawErrorIcon(g, errIconBounds, errorText)
            End If
        End Sub
    End Class
End Namespace
