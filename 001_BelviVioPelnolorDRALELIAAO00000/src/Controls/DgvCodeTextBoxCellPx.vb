' Stores a code string as the cell value, while the formatted value is an immutable pair of that
' code and a text found in the owning column's DataView. GetFormattedValue builds the pair and
' ParseFormattedValue returns only its code. Paint draws the code in a left box sized for
' CodeLength characters and fills the rest of the cell with the text. InitializeEditingControl
' copies the column's settings and DataView into the editing control while redraw is paused.
' DetachEditingControl releases the dropdown, handler and DataView again before the base detaches
' the control.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports BelviVio.Pelnolor.Libs.Controls
Imports BelviVio.Pelnolor.Libs

Namespace Controls


    ''' <summary>コード値とテキスト値を示すオブジェクトです。</summary>
    Public Class DgvCodeTextValue
        ''' <summary>
        ''' Never Nothing: the constructor turns a Nothing argument into an empty string, so Code
        ''' and Text always return a string.
        ''' </summary>
        Private ReadOnly m_Code As String
        Private ReadOnly m_Text As String

        Public Sub New(code_p As String, text_p As String)
            m_Code = If(code_p, "")
            m_Text = If(text_p, "")
        End Sub

        ''' <summary>オブジェクトに対して、ハッシュ コードを返します。</summary>
        ''' <returns>このインスタンスに対して、ハッシュ コードを返します。</returns>
        Public Overrides Function GetHashCode() As Integer
            ' Combines both parts with XOR, so equal pairs hash alike, and a pair with code and
            ' text swapped also gets the same hash.
            Return Me.Code.GetHashCode() Xor Me.Text.GetHashCode()
        End Function

        ''' <summary>
        ''' 現在のオブジェクトを表す文字列を返します。
        ''' </summary>
        ''' <returns>オブジェクトを表す文字列を返します。</returns>
        Public Overrides Function ToString() As String
            ' Example: code "01" with text "Alpha" gives [Code:'01', Text:'Alpha'].
            Return String.Format("[Code:'{0}', Text:'{1}']", Me.Code, Me.Text)
        End Function

        Public ReadOnly Property Code As String
            Get
                Return m_Code
            End Get
        End Property

        Public ReadOnly Property Text As String
            Get
                Return m_Text
            End Get
        End Property
    End Class

    ''' <summary>DgvCodeTextBoxColumnPx のセルを操作します。</summary>
    <ToolboxBitmap(GetType(DataGridViewTextBoxCell))>
    Public Class DgvCodeTextBoxCellPx
        Inherits DgvTextBoxCellPxBase

        ''' <summary>
        ''' NoPrefix draws "&amp;" literally, and NoPadding keeps measurement and drawing aligned
        ''' with the rectangles computed in GetCodeBorderBounds and Paint.
        ''' </summary>
        Private Const TFF_DEFAULT As TextFormatFlags =
            TextFormatFlags.NoPrefix Or
            TextFormatFlags.SingleLine Or
            TextFormatFlags.PreserveGraphicsClipping Or
            TextFormatFlags.PreserveGraphicsTranslateTransform Or
            TextFormatFlags.NoPadding

        ''' <summary>
        ''' Same as TFF_DEFAULT plus EndEllipsis, so text longer than its area is cut with an
        ''' ellipsis while the code is simply clipped.
        ''' </summary>
        Private Const TFF_TEXT As TextFormatFlags =
            TextFormatFlags.EndEllipsis Or
            TextFormatFlags.NoPrefix Or
            TextFormatFlags.SingleLine Or
            TextFormatFlags.PreserveGraphicsClipping Or
            TextFormatFlags.PreserveGraphicsTranslateTransform Or
            TextFormatFlags.NoPadding

        ''' <summary>
        ''' Proposed size passed to TextRenderer.MeasureText in GetCodeBorderBounds; nothing in this
        ''' class assigns it.
        ''' </summary>
        Private Shared ReadOnly s_MaxSize As Size

        ''' <summary>
        ''' コンストラクタです。
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>セルの編集コントロールの型を返します。</summary>
        Public Overrides ReadOnly Property EditType As Type
            Get
                Return GetType(DgvCodeTextBoxEditingControlPx)
            End Get
        End Property

        ''' <summary>新規行のデフォルト値を返します。</summary>
        Public Overrides ReadOnly Property DefaultNewRowValue As Object
            Get
                ' The new row starts with an empty code, which formats as an empty code and empty
                ' text.
                Return ""
            End Get
        End Property

        ''' <summary>セルに表示する値に使用する System.Type を返します。</summary>
        Public Overrides ReadOnly Property FormattedValueType As Type
            Get
                ' Declares the pair type, which GetFormattedValue returns and both
                ' ParseFormattedValue and Paint cast their input to.
                Return GetType(DgvCodeTextValue)
            End Get
        End Property

        ''' <summary>コード値に対応するテキスト値を取得する。</summary>
        ''' <param name="value">セルの値</param>
        ''' <param name="rowIndex">行インデックス</param>
        ''' <param name="cellStyle">セルのスタイルでの System.Windows.Forms.DataGridViewCellStyle</param>
        ''' <param name="valueTypeConverter">値の型コンバーター</param>
        ''' <param name="formattedValueTypeConverter">書式設定された値の型コンバーター</param>
        ''' <param name="context">System.Windows.Forms.DataGridViewDataErrorContexts 値のビット セットで、エラーにつながったコンテキストを記述します。</param>
        ''' <returns>データ型は、<see cref="FormattedValueType"/> 属性で指定されます。</returns>
        Protected Overrides Function GetFormattedValue(
            value As Object,
            rowIndex As Integer,
            ByRef cellStyle As DataGridViewCellStyle,
            valueTypeConverter As TypeConverter,
            formattedValueTypeConverter As TypeConverter,
            context As DataGridViewDataErrorContexts) As Object

            ' A DBNull value, or Nothing (Mono paints the new row with no value), gives an empty code.
            Dim code = Convert.ToString(value)

            ' Requires the cell to sit in a DgvCodeTextBoxColumnPx; DirectCast throws for any
            ' other column type.
            Dim col = DirectCast(Me.OwningColumn, DgvCodeTextBoxColumnPx)

            Dim text = ""
            Dim dv = col.DataView
            If dv IsNot Nothing Then
                ' DataView.FindRows matches against the view's Sort key, so the view must be
                ' sorted on the code column. Example: code "3" with a matching row whose
                ' TextMember column is "Red" gives ("3", "Red").
                Dim row = dv.FindRows(code).FirstOrDefault()
                If row IsNot Nothing Then
                    text = row(col.TextMember).ToString()
                End If
            End If

            ' Without a DataView or a matching row the text stays empty, so an unknown code still
            ' displays, paired with an empty text.
            Dim ret = New DgvCodeTextValue(code, text)
            Return ret
        End Function

        ''' <summary>書式設定された値をセルの値に変換します。</summary>
        ''' <param name="formattedValue">セルの書式設定された値。</param>
        ''' <param name="cellStyle">セルのスタイル。</param>
        ''' <param name="formattedValueTypeConverter">書式設定された値の型コンバーター。</param>
        ''' <param name="valueTypeConverter">値の型コンバーター。</param>
        ''' <returns>コード値。</returns>
        Public Overrides Function ParseFormattedValue(
            formattedValue As Object,
            cellStyle As DataGridViewCellStyle,
            formattedValueTypeConverter As TypeConverter,
            valueTypeConverter As TypeConverter) As Object

            Dim fvalue = DirectCast(formattedValue, DgvCodeTextValue)

            ' Only the code is stored; the text is discarded and looked up again the next time the
            ' value is formatted.
            Return fvalue.Code
        End Function

        Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)
            ' The base runs first to prepare the editing control, and only then is its specific
            ' type read from the grid.
            MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)

            Dim ctl = DirectCast(Me.DataGridView.EditingControl, DgvCodeTextBoxEditingControlPx)

            Dim col = DirectCast(Me.OwningColumn, DgvCodeTextBoxColumnPx)

            ' Redraw stays off from here until after the initial value and handler are in place,
            ' so intermediate states are not painted.
            PauseRedraw.SetRedraw(ctl, False)

            ' Clears whatever the control showed for a previous cell before the new settings
            ' apply.
            ctl.Clear()
            ctl.ImeMode = ImeMode.Disable

            ' Border, alignment and column settings change under suspended layout;
            ' ResumeLayout(False) followed by PerformLayout then runs a single layout pass.
            ctl.SuspendLayout()
            Try
                ctl.BorderStyle = BorderStyle.None
                ctl.VerticalAlignment = Windows.Forms.VisualStyles.VerticalAlignment.Center

                ctl.CodeLength = col.CodeLength
                ctl.CodeMember = col.CodeMember
                ctl.TextMember = col.TextMember
                ctl.FaceStyle = col.FaceStyle

            Finally
                ctl.ResumeLayout(False)
                ctl.PerformLayout()
            End Try

            ' The DataView and drawing flag are assigned before the initial formatted value is
            ' set.
            ctl.DataView = col.DataView
            ctl.CustomDraw = col.CustomDraw
            ctl.ShowTextToolTips = Me.DataGridView.ShowCellToolTips

            ctl.EditingControlFormattedValue = initialFormattedValue

            ' Routes the control's list-drawing callback to the column, which raises it as the
            ' column's DrawListCell event.
            ctl.DrawListCellEventHandler = AddressOf col.FireDrawListCell

            PauseRedraw.SetRedraw(ctl, True)
            ' True also invalidates child controls, so the whole control repaints once redraw is
            ' back on.
            ctl.Invalidate(True)
        End Sub

        Public Overrides Sub DetachEditingControl()
            ' TryCast skips the cleanup when the grid's editing control is of another type or
            ' absent.
            Dim ctl = TryCast(Me.DataGridView.EditingControl, DgvCodeTextBoxEditingControlPx)
            If ctl IsNot Nothing Then
                ' 再描画を停止する
                PauseRedraw.SetRedraw(ctl, False)

                ' Closes the dropdown and turns off custom drawing before the handler and DataView
                ' are released.
                ctl.DroppedDown = False
                ctl.CustomDraw = False

                ' ハンドラを解除する
                ctl.DrawListCellEventHandler = Nothing

                ' 内部の DataView との関係を切り離す
                ctl.DataView = Nothing
            End If

            ' Mono は、グリッドから外れたセルにも編集の終了を伝えることがある
            If Me.DataGridView IsNot Nothing Then MyBase.DetachEditingControl()
        End Sub

        <DebuggerStepThrough()> _
        Protected Overrides Sub Paint(g As Graphics, clipBounds As Rectangle, cellBounds As Rectangle, rowIndex As Integer,
                                      cellState As DataGridViewElementStates, value As Object, formattedValue As Object, errorText As String,
                                      cellStyle As DataGridViewCellStyle, advancedBorderStyle As DataGridViewAdvancedBorderStyle,
                                      paintParts As DataGridViewPaintParts)

            ' Both flags are read before the mask below removes their bits from paintParts.
            Dim paintContent = (paintParts And DataGridViewPaintParts.ContentForeground) <> DataGridViewPaintParts.None

            ' エラーアイコンを描画する必要があるか
            Dim paintError = (paintParts And DataGridViewPaintParts.ErrorIcon) <> DataGridViewPaintParts.None

            ' ErrorIcon と内容は基本の描画で描画しない
            paintParts = paintParts And Not (DataGridViewPaintParts.ErrorIcon Or DataGridViewPaintParts.ContentForeground)

            ' 基本の描画を行う
            MyBase.Paint(g, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)

            ' 内容を描画する必要がある場合
            If paintContent Then
                ' The pair's Code and Text are drawn separately in the two rectangles computed
                ' next.
                Dim fvalue = DirectCast(formattedValue, DgvCodeTextValue)

                Dim col = DirectCast(Me.OwningColumn, DgvCodeTextBoxColumnPx)

                ' コードの描画範囲を取得する
                Dim rcCode = GetCodeBorderBounds(g, cellBounds, cellStyle, col)

                ' コードの文字の描画範囲
                Dim rcCodeText = rcCode
                ' 余白を取る
                rcCodeText.Inflate(0, -2)
                rcCodeText.X += 3
                ' Example: a code box 30 wide gives a code-text area starting 3 pixels in and 26
                ' pixels wide, 4 pixels shorter than the cell.
                rcCodeText.Width -= 4

                ' テキストの描画範囲
                Dim rcText = cellBounds
                rcText.X = rcCode.Right
                ' The text area runs from the code box's right edge to the cell's right edge.
                ' Example: cell X 0 and width 120 with a 30-wide code box gives X 30 and width 90,
                ' then X 33 and width 84 after the inflate, and 83 after the last step.
                rcText.Width = cellBounds.Right - rcText.Left
                ' 余白を取る
                rcText.Inflate(-3, -2)
                rcText.Width -= 1

                ' コードの描画
                TextRenderer.DrawText(g, fvalue.Code, cellStyle.Font, rcCodeText, cellStyle.ForeColor,
                                      TFF_DEFAULT Or GetVAlign(cellStyle.Alignment))

                ' テキストの描画
                TextRenderer.DrawText(g, fvalue.Text, cellStyle.Font, rcText, cellStyle.ForeColor,
                                      TFF_TEXT Or GetVAlign(cellStyle.Alignment))

            End If

            ' The error icon is drawn after the content so it sits on top, and only when errorText
            ' is non-empty.
            If paintError Then
                If Not String.IsNullOrEmpty(errorText) Then
                    PaintErrorIconEx(g, cellBounds, rowIndex, errorText, cellStyle)
                End If
            End If
        End Sub

        Private Shared Function GetVAlign(alignment As DataGridViewContentAlignment) As TextFormatFlags
            ' Only the vertical part of the alignment is used, and both strings are always drawn
            ' left-aligned. Bottom alignments and NotSet fall to Case Else and draw at the bottom.
            Select Case alignment
                Case DataGridViewContentAlignment.TopLeft,
                    DataGridViewContentAlignment.TopCenter,
                    DataGridViewContentAlignment.TopRight
                    Return TextFormatFlags.Default
                Case DataGridViewContentAlignment.MiddleLeft,
                    DataGridViewContentAlignment.MiddleCenter,
                    DataGridViewContentAlignment.MiddleRight
                    Return TextFormatFlags.VerticalCenter
                Case Else
                    Return TextFormatFlags.Bottom
            End Select
        End Function

        ''' <summary>コード部分の矩形を取得する。</summary>
        Private Function GetCodeBorderBounds(g As Graphics, cellBounds As Rectangle, cellStyle As DataGridViewCellStyle, col As DgvCodeTextBoxColumnPx) As Rectangle
            ' The width is measured from CodeLength copies of "8". For example, CodeLength 3
            ' measures "888", and 7 pixels are added; the height is the full cell height.
            Dim codeSize = TextRenderer.MeasureText(g, New String("8"c, col.CodeLength), cellStyle.Font, s_MaxSize, TFF_DEFAULT)
            ' 余白を加える
            Dim rcCode = New Rectangle(cellBounds.X, cellBounds.Y, codeSize.Width + 7, cellBounds.Height)
            Return rcCode
        End Function

    End Class
End Namespace
