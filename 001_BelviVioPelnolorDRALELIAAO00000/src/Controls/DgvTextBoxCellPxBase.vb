' Text box column, cell and editing control for a DataGridView whose cells draw their own
' translucent error icon and adjust editing. The column accepts only DgvTextBoxCellPxBase
' templates. Each cell paints through the base with ErrorIcon removed. PaintErrorIconEx then sizes
' the icon from the grid (IGetIconSize) or a 1×1 fallback, positions it with DgvUnit.GetIconBounds
' relative to the owning column, and draws it. Editing hosts DgvTextBoxEditingControlPxBase, which
' keeps unmodified Home and End keys. Under Mono the cell only configures the text box already
' hosted. SetValue skips writes on existing rows whose text is unchanged.
Imports System.ComponentModel
Imports System.Drawing.Imaging

Namespace Controls
    ''' <summary>
    ''' エラーアイコン追加テキストボックスカラム
    ''' </summary>
    <ToolboxBitmap(GetType(DataGridViewTextBoxColumn))> _
    Public MustInherit Class DgvTextBoxColumnPxBase
        Inherits DataGridViewTextBoxColumn

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The cell goes through the overridden CellTemplate setter, so a Nothing argument throws
        ''' InvalidCastException.
        ''' </summary>
        Protected Sub New(ByVal cellTemplate_p As DgvTextBoxCellPxBase)
            MyBase.New()
            Me.CellTemplate = cellTemplate_p
        End Sub

        ''' <summary>
        ''' テンプレートのセルを取得または設定します。
        ''' </summary>
        ''' <remarks>
        ''' 常に、このクラスで作られる DataGridViewCell 派生クラスであること。
        ''' </remarks>
        Public Overrides Property CellTemplate() As DataGridViewCell
            Get
                Return MyBase.CellTemplate
            End Get
            Set(ByVal value As DataGridViewCell)
                ' TypeOf also accepts subclasses of DgvTextBoxCellPxBase. Nothing fails the test
                ' and throws, so the template cannot be cleared through this property.
                If Not TypeOf value Is DgvTextBoxCellPxBase Then
                    Throw New InvalidCastException("DgvTextBoxCellPxBase 型が必要です。")
                End If
                MyBase.CellTemplate = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' エラーアイコン追加テキストボックスセル
    ''' </summary>
    <ToolboxBitmap(GetType(DataGridViewTextBoxCell))>
    Public Class DgvTextBoxCellPxBase
        Inherits System.Windows.Forms.DataGridViewTextBoxCell

        'フィールドを static にし、１度きっしか定義しない
        Private Shared ReadOnly s_IconSize As New Size(1, 1)

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' セルが編集モードに入ったときに編集コントロールとしてホストされる
        ''' <see cref="T:System.Type"/>を取得
        ''' </summary>
        ''' <remarks>
        ''' コントロール型は IDataGridEditingControl を実装している必要があります。
        ''' </remarks>
        Public Overrides ReadOnly Property EditType() As System.Type
            Get
                ' Every edit in these cells hosts a DgvTextBoxEditingControlPxBase, which supplies
                ' the Home/End key handling.
                Return GetType(DgvTextBoxEditingControlPxBase)
            End Get
        End Property

        ''' <summary>
        ''' Mono の DataGridViewTextBoxCell は編集コントロールを自身のテキストボックスに差し替えるため、
        ''' Mono では EditType の編集コントロールのまま、テキストボックスの設定だけを行います。
        ''' </summary>
        Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
            ' The Mono.Runtime type exists only when running on Mono. On any other runtime the
            ' standard initialisation runs unchanged.
            If Type.GetType("Mono.Runtime") Is Nothing Then
                MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
                Return
            End If

            ' Under Mono only the grid's current editing text box is adjusted: no border, the
            ' cell's MaxInputLength, and the formatted value as its text. A non-string or Nothing
            ' value is shown as empty.
            Dim tb = TryCast(Me.DataGridView.EditingControl, TextBox)
            If tb IsNot Nothing Then
                tb.BorderStyle = BorderStyle.None
                tb.MaxLength = Me.MaxInputLength
                tb.Text = If(TryCast(initialFormattedValue, String), "")
            End If
        End Sub

        ''' <summary>
        ''' Mono は編集を終えるたびに値を書き戻すため、追加中でない行では表示上同じ値は書き戻さない (行を変更扱いにしない)。
        ''' </summary>
        Protected Overrides Function SetValue(ByVal rowIndex As Integer, ByVal value As Object) As Boolean
            ' Rows not bound to a DataRowView always go through the base SetValue.
            Dim drv = TryCast(Me.DataGridView.Rows(rowIndex).DataBoundItem, DataRowView)
            ' On an existing (not new) row, values are compared by their string forms, and True is
            ' returned without calling the base SetValue when they match. For example, stored 5
            ' and typed "5" count as equal, and so do DBNull and "" because both convert to "".
            ' New rows always write.
            If drv IsNot Nothing AndAlso Not drv.IsNew AndAlso Convert.ToString(Me.GetValue(rowIndex)) = Convert.ToString(value) Then Return True
            Return MyBase.SetValue(rowIndex, value)
        End Function

        ''' <summary>
        ''' エラーアイコンの描画矩形を取得します。
        ''' </summary>
        ''' <param name="g">描画に使う Graphics</param>
        ''' <param name="cellStyle">対象のセルの DataGridViewCellStyle</param>
        ''' <param name="rowIndex">行位置</param>
        ''' <returns>常に Rectangle.Empty</returns>
        <DebuggerStepThrough()>
        Protected Overrides Function GetErrorIconBounds(ByVal g As Graphics, ByVal cellStyle As DataGridViewCellStyle, ByVal rowIndex As Integer) As Rectangle
            'DataGridView の標準実装にて、エラーアイコンの描画位置は AdjustFormattedContentBounds メソッドを再度呼び出しているため
            'カスタマイズしてもちゃんと効きません。
            '少し面倒だが、描画矩形を別途求める
            Dim ir As Rectangle = MyBase.GetErrorIconBounds(g, cellStyle, rowIndex)
            ' An empty base result is passed on, and any other result is replaced by
            ' Rectangle.Empty, so callers of this override always receive an empty rectangle.
            If ir.IsEmpty Then Return ir

            Return Rectangle.Empty
        End Function

        ''' <summary>
        ''' エラーアイコンを描画します。
        ''' </summary>
        Protected Sub DrawErrorIcon(ByVal g As Graphics, ByVal iconBounds As Rectangle, ByVal errorText As String)
            ' Nothing is drawn for an all-zero rectangle.
            If iconBounds.IsEmpty Then Return

            ' The bitmap comes from DgvUnit's shared cache and is not disposed here. Only the
            ' per-call ImageAttributes is disposed.
            Dim iconBmp As Bitmap = DgvUnit.GetMaskedImageFromMessage(errorText)
            Using ia As ImageAttributes = DgvUnit.GetAlphaImageAttributes(DgvUnit.IMAGE_ALPHA)
                ' Scales the whole bitmap into iconBounds at IMAGE_ALPHA opacity.
                g.DrawImage(iconBmp, iconBounds, 0, 0, iconBmp.Width, iconBmp.Height, GraphicsUnit.Pixel, ia)
            End Using
        End Sub

        ''' <summary>
        ''' セルを描画します。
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

            ' CurrentCellAddress is (-1, -1) when there is no current cell, and then no cell
            ' matches.
            Dim curpos As Point = Me.DataGridView.CurrentCellAddress

            If rowIndex = curpos.Y AndAlso OwningColumn.Index = curpos.X Then
                ' The current cell is painted highlighted even when the grid's selection does not
                ' include it.
                cellState = cellState Or DataGridViewElementStates.Selected
            End If

            ' This runs after the forcing, so the highlight is removed again when the grid has
            ' lost focus while its form is the active form.
            cellState = DgvUnit.GetHiddenSelectedState(Me.DataGridView, cellState)

            'このセルはエラーアイコンを独自描画するため、ここで描画するかのフラグ
            Dim isNeedPaintIcon As Boolean = (paintParts And DataGridViewPaintParts.ErrorIcon) <> 0
            ' Removing ErrorIcon keeps the base from painting its standard icon; the icon is drawn
            ' by PaintErrorIconEx instead.
            paintParts = paintParts And Not DataGridViewPaintParts.ErrorIcon

            'エラーアイコンは出力させないモードで
            MyBase.Paint(g, clipBounds, cellBounds, rowIndex, cellState,
                         value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)

            ' The custom icon is drawn only when ErrorIcon was requested and the error text is
            ' non-empty.
            If isNeedPaintIcon AndAlso Not String.IsNullOrEmpty(errorText) Then
                PaintErrorIconEx(g, cellBounds, rowIndex, errorText, cellStyle)
            End If
        End Sub

        ''' <summary>
        ''' エラーアイコンを出力する
        ''' </summary>
        ''' <param name="g"></param>
        ''' <param name="cellBounds"></param>
        ''' <param name="rowIndex"></param>
        ''' <param name="errorText"></param>
        ''' <param name="cellStyle"></param>
        Protected Sub PaintErrorIconEx(ByVal g As System.Drawing.Graphics,
                                         ByVal cellBounds As Rectangle, ByVal rowIndex As Integer,
                                         ByVal errorText As String,
                                         ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle)

            ' A grid that does not implement IGetIconSize gets the 1×1 fallback size.
            Dim gis As IGetIconSize = TryCast(Me.DataGridView, IGetIconSize)

            Dim iconSize As Size = If(gis IsNot Nothing, gis.IconSize, s_IconSize)
            Dim errIconBounds As New Rectangle(0, 0, iconSize.Width, iconSize.Height)

            ' Position depends on the column width and the cell alignment. Left-aligned content
            ' puts the icon at the right edge, and any other alignment puts it at X=1.
            errIconBounds = DgvUnit.GetIconBounds(Me.OwningColumn, errIconBounds, cellStyle.Alignment)
            ' Converts the cell-relative rectangle to grid coordinates.
            errIconBounds.Offset(cellBounds.Location)

            Me.DrawErrorIcon(g, errIconBounds, errorText)

        End Sub
    End Class

    ''' <summary>
    ''' エラーアイコン追加テキストボックスセルの編集コントロール
    ''' </summary>
    <ToolboxBitmap(GetType(DataGridViewTextBoxEditingControl))>
    <ToolboxItem(False)>
    Public Class DgvTextBoxEditingControlPxBase
        Inherits System.Windows.Forms.DataGridViewTextBoxEditingControl
        Implements System.Windows.Forms.IDataGridViewEditingControl

        Public Sub New()
        End Sub

        ''' <summary>
        ''' 指定キーを編集コントロールで処理するかを取得します。
        ''' </summary>
        ''' <remarks>
        ''' 修飾キーなしの Home / End キーは編集コントロールで処理します。
        ''' </remarks>
        Public Shadows Function EditingControlWantsInputKey(ByVal keyData As Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
            ' Shadows together with Implements maps the interface member to this method, so the
            ' grid reaches it when calling through IDataGridViewEditingControl. Only the key code
            ' is compared, so Shift+Home and Shift+End also stay in the text box. Control or Alt
            ' combinations fall through to the base implementation.
            Select Case keyData And Keys.KeyCode
                Case Keys.End, Keys.Home
                    If (keyData And (Keys.Control Or Keys.Alt)) = Keys.None Then
                        Return True
                    End If
            End Select
            Return MyBase.EditingControlWantsInputKey(keyData, dataGridViewWantsInputKey)
        End Function
    End Class
End Namespace
