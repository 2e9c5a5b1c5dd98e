' Provides the editor for DgvNumericTextBoxCellPx: a NumericTextBox that implements
' IDataGridViewEditingControl so a DataGridView can host it. The grid writes the formatted string
' into Text and reads Text back unparsed. Every text change sets EditingControlValueChanged and
' marks the current cell dirty. The cell style supplies the font, colors and alignment.
' EditingControlWantsInputKey keeps caret keys, digits and keypad arithmetic keys in the box, and
' every other key goes to the grid first.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports BelviVio.Pelnolor.Libs.Controls

Namespace Controls

    ''' <summary>
    ''' データグリッドビューコントロールに使用されるテキストボックスコントロールを表します。
    ''' </summary>
    <ToolboxItem(False)>
    <ToolboxBitmap(GetType(TextBox))>
    Public Class DgvNumericTextBoxEditingControlPx
        Inherits NumericTextBox
        Implements IDataGridViewEditingControl

        ''' <summary>
        ''' データグリッドビューコントロールに使用されるテキストボックスコントロールを表します。クラスの新しいインスタンスを初期化します。
        ''' </summary>
        Public Sub New()
        End Sub


#Region "IDataGridViewEditingControlの実装"

        ''' <summary>
        ''' データセルの内容を作成するために必要なときにデータグリッドビューによって呼び出されます。
        ''' </summary>
        ''' <param name="context">現在のセルのデータを表すDataGridViewDataErrorContexts。</param>
        ''' <returns>セルのFormattedValueのコピーを表すObject。</returns>
        Public Function GetEditingControlFormattedValue(context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
            ' The formatted value is the raw Text whatever the context; parsing into a number is
            ' left to the cell.
            Return Me.Text
        End Function

        ''' <summary>
        ''' セル値が編集コントロールの内容に依存することを示します。
        ''' </summary>
        ''' <value>セル値が編集コントロールの内容に依存する場合はTrue。それ以外はFalse。</value>
        Public Property EditingControlFormattedValue As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
            Get
                Return GetEditingControlFormattedValue(DataGridViewDataErrorContexts.Formatting)
            End Get
            Set(value As Object)
                ' A value that is not a String, including Nothing, is ignored without an
                ' exception, and Text is left unchanged.
                If TypeOf value Is String Then
                    Me.Text = CType(value, String)
                End If
            End Set
        End Property

        ''' <summary>
        ''' セルの書式設定プロパティをコントロールに反映します。
        ''' </summary>
        ''' <param name="dgvCellStyle">使用中のセルに適用するDataGridViewCellStyle。</param>
        Public Sub ApplyCellStyleToEditingControl(dgvCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl

            ' The cell's normal colors, not its selection colors, are used for the whole box.
            Me.Font = dgvCellStyle.Font
            ForeColor = dgvCellStyle.ForeColor
            BackColor = dgvCellStyle.BackColor

            ' Only the horizontal part of the alignment is kept; for example, MiddleLeft and
            ' BottomLeft both give Left.
            Select Case dgvCellStyle.Alignment

                Case DataGridViewContentAlignment.TopLeft,
                     DataGridViewContentAlignment.MiddleLeft,
                     DataGridViewContentAlignment.BottomLeft

                    ' 左寄せ
                    TextAlign = HorizontalAlignment.Left

                Case DataGridViewContentAlignment.TopCenter,
                     DataGridViewContentAlignment.MiddleCenter,
                     DataGridViewContentAlignment.BottomCenter

                    ' 中央寄せ
                    TextAlign = HorizontalAlignment.Center

                ' This branch covers the three Right alignments and also NotSet, so a style with
                ' no alignment gives right-aligned numbers.
                Case Else

                    ' 右寄せ
                    TextAlign = HorizontalAlignment.Right

            End Select

        End Sub

        ''' <summary>
        ''' キーへの応答が True なら 、キーは一旦コントロールにより処理されてから、
        ''' 各コントロールの KeyDown イベントが呼び出されます。
        '''応答が False なら、キーは各コントロールの KeyDown イベントの前にデータグリッドビューにより処理されます。
        ''' </summary>
        ''' <param name="keyData">	押されたキーを表す Keys。</param>
        ''' <param name="dgvWantsInputKey">データグリッドビューが指定されたキーに対して入力を必要とする場合は true。それ以外の場合は false。</param>
        ''' <returns>
        ''' キーが編集コントロールで必要とされる場合は True。それ以外の場合は False。
        ''' </returns>
        Public Function EditingControlWantsInputKey(keyData As Keys, dgvWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey

            Select Case keyData And Keys.KeyCode

                Case Keys.Left
                    ' まず、入力されたキーにカーソルキーが含まれているかどうかを確認します... 
                    ' 特殊キーが押された場合は、いつものキー操作を使用します
                    If (keyData And (Keys.Control Or Keys.Alt)) <> Keys.None Then
                        Return False
                    End If

                    ' カーソルキーの結果、コントロール内で選択されているテキストが変更される場合があります
                    ' この条件が true の場合は、セル内の選択されている
                    ' 文字が一覧の先頭にあり、セルは選択されていないことを意味します。
                    If SelectionLength = 0 AndAlso
                       SelectionStart = 0 Then

                        ' For example, with Text "42" and the caret at 0, the grid moves to the
                        ' previous cell. Empty text also ends here.
                        Return False

                    End If

                    ' 選択範囲がテキスト全体である場合は、コントロール内の選択範囲ヒットが 0 に変更され、
                    ' 選択範囲の長さが 0 に変更されます。矢印キーは、入力カーソルを
                    ' 左に 1 つ移動して選択を解除します。つまり、矢印キーの結果、コントロールの Text プロパティが変更されます。
                    If SelectionLength = Text.Length Then

                        ' For example, "42" fully selected (start 0, length 2) becomes a caret at
                        ' 0, and the box keeps the key.
                        SelectionStart = 0
                        SelectionLength = 0
                        Return True

                    End If

                    Return True

                Case Keys.Right
                    ' まず、入力されたキーにカーソルキーが含まれているかどうかを確認します... 
                    ' 特殊キーが押された場合は、いつものキー操作を使用します
                    If (keyData And (Keys.Control Or Keys.Alt)) <> Keys.None Then
                        Return False
                    End If

                    ' カーソルキーの結果、コントロール内で選択されているテキストが変更される場合があります
                    ' この条件が true の場合は、セル内の選択されている
                    ' 文字が一覧の最後にあり、セルは選択されていないことを意味します。
                    If SelectionLength = 0 AndAlso
                       SelectionStart >= Text.Length Then

                        ' For example, with the caret at 2 in "42" and nothing selected, the grid
                        ' moves to the next cell.
                        Return False

                    End If

                    Return True

                Case Keys.End, Keys.Home

                    ' Ctrl or Alt with Home or End goes to the grid, while plain Home and End move
                    ' the caret inside the box.
                    If (keyData And (Keys.Control Or Keys.Alt)) <> Keys.None Then
                        Return False
                    End If

                    Return True


                ' Top-row digits, keypad digits and the keypad operator keys stay in the box. The
                ' main-keyboard minus and period keys (OemMinus, OemPeriod) are not listed, so
                ' they return False and reach the grid first.
                Case Keys.D0 To Keys.D9,
                     Keys.NumPad0 To Keys.NumPad9,
                     Keys.Multiply, Keys.Add, Keys.Subtract, Keys.Decimal, Keys.Divide

                    Return True

                Case Else

                    ' Everything else, including Up, Down, Tab, Enter, Delete, letters and
                    ' ProcessKey, goes to the grid first. Unlike the byte-limited editor, this one
                    ' does not keep ProcessKey; its cell disables the IME instead.
                    Return False

            End Select

        End Function

        ''' <summary>
        ''' 編集コントロールの値の変更後に新しい値で表示を更新するために必要な前処理を、編集コントロールに対して実行します。
        ''' </summary>
        ''' <param name="selectAll">セルの値の変更前に、コントロール内のすべてのテキストを選択するにはTrue。コントロール内のテキストをそのまま操作するにはFalse。</param>
        Public Sub PrepareEditingControlForEdit(selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
            ' When selectAll is False, the caret and selection are left as they are.
            If selectAll Then Me.SelectAll()
        End Sub

        ''' <summary>
        ''' データグリッドビューコントロールに使用されるテキストボックスコントロールをホストするデータグリッドビューコントロールを取得または設定します。
        ''' </summary>
        ''' <value>編集コントロールを含むDataGridView。</value>
        Public Property EditingControlDataGridView As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView


        ''' <summary>
        ''' データグリッドビューコントロールに使用されるテキストボックスコントロールをホストするセルの行インデックスを取得または設定します。
        ''' </summary>
        ''' <value>編集コントロールをホストするセルの行インデックス。</value>
        Public Property EditingControlRowIndex As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex

        ''' <summary>
        ''' データグリッドビューコントロールに使用されるテキストボックスコントロールの値が、現在のセルの値から変更されたかどうかを示します。
        ''' </summary>
        ''' <value>値が変更された場合はTrue。それ以外はFalse。</value>
        Public Property EditingControlValueChanged As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged

        ''' <summary>
        ''' データグリッドビューコントロールに使用されるテキストボックスコントロールがカーソル上に置かれているときのカーソルの種類を取得します。
        ''' </summary>
        ''' <value>マウス ポインタがコントロールの上を通ったときに使用されるCursor。</value>
        Public ReadOnly Property EditingPanelCursor As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
            Get
                ' The arrow cursor is shown over the editing panel around the box.
                Return Cursors.Arrow
            End Get
        End Property

        ''' <summary>
        ''' 編集コントロールの値の変更される際に、再配置するためのイベント通知に、編集コントロールが依存するかどうかを示します。
        ''' </summary>
        ''' <value>セルの値が変更されるときに、編集コントロールの再配置が必要な場合はTrue。それ以外はFalse。</value>
        Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
            Get
                Return False
            End Get
        End Property

#End Region

        ''' <summary>
        ''' TextChangedイベントをトリガーします。
        ''' </summary>
        ''' <param name="e">イベントデータを格納するEventArgs。</param>
        Protected Overrides Sub OnTextChanged(e As EventArgs)
            ' The flag is set and the grid notified before the base raises TextChanged, so
            ' TextChanged handlers already see the edit flagged and the cell dirty.
            EditingControlValueChanged = True

            ' The notification is skipped while no grid is assigned to the box.
            If EditingControlDataGridView IsNot Nothing Then
                EditingControlDataGridView.NotifyCurrentCellDirty(True)
            End If

            MyBase.OnTextChanged(e)
        End Sub

    End Class

End Namespace
