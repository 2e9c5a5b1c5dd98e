' Hosts a code-plus-text drop-down box as a DataGridView editing control. The grid passes in a
' DgvCodeTextValue through EditingControlFormattedValue, and only its code is applied. The grid
' reads back a new DgvCodeTextValue whose text is looked up in the control's DataView. Each code
' change sets EditingControlValueChanged and marks the grid's current cell dirty. Which keys go to
' the grid depends on whether the list is dropped down; for Escape, OnPreviewKeyDown stores the
' list state in m_EscapeHandled and EditingControlWantsInputKey reads it back.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports BelviVio.Pelnolor.Libs.Controls

Namespace Controls

    ''' <summary>
    ''' コード＋テキスト表示のデータグリッドビューコントロール用テキストボックスコントロールのクラスです。
    ''' </summary>
    <ToolboxBitmap(GetType(TextBox))>
    <ToolboxItem(False)>
    Public Class DgvCodeTextBoxEditingControlPx
        Inherits NLCodeTextBox
        Implements IDataGridViewEditingControl

        ''' <summary>
        ''' 描画イベント
        ''' </summary>
        Private m_DrawListCellEventHandler As EventHandler(Of DrawListCellEventArgs) = Nothing

        ''' <summary>
        ''' Esc キー入力済みフラグ
        ''' </summary>
        Private m_EscapeHandled As Boolean = False

        ''' <summary>
        ''' サイズグリップの幅 DPI 対応
        ''' </summary>
        Private Shared s_GRIP_WIDTH As Integer = 6

        ''' <summary>
        ''' このインスタンスのサイズグリップの幅 DPI 対応
        ''' </summary>
        Private m_GripWidth As Integer = s_GRIP_WIDTH

        ''' <summary>
        '''  コントロールのクラスの新しいインスタンスを初期化します。
        ''' </summary>
        Public Sub New()
            ' The edit starts unmodified; OnCodeChanged sets the flag to True on each later code
            ' change.
            EditingControlValueChanged = False
        End Sub

        ''' <summary>
        ''' コントロールを指定した大きさまたはフォントにスケーリングします。
        ''' </summary>
        ''' <param name="factor">コントロールの新しい大きさまたはフォントの大きさを定義する係数。</param>
        ''' <param name="specified">定義するコントロール境界の要素を決定するビット単位の値。</param>
        Protected Overrides Sub ScaleControl(ByVal factor As SizeF, ByVal specified As BoundsSpecified)

            ' When the factor means no scaling, the method returns before MyBase.ScaleControl, so
            ' the base scaling is skipped as well as the grip width.
            If DpiFunc.IsNoFactor(factor) Then
                Return
            End If

            ' Each instance scales its own grip width, starting from the Shared base value.
            If (specified And BoundsSpecified.Width) = BoundsSpecified.Width Then
                ' The current instance value is the input, so each later width scaling builds on
                ' the previous result rather than starting again from s_GRIP_WIDTH.
                m_GripWidth = DpiFunc.FactoredWidth(m_GripWidth, factor)
            End If

            MyBase.ScaleControl(factor, specified)

        End Sub

        ''' <summary>
        ''' コントロールが使用しているリソースを解放します。
        ''' </summary>
        ''' <param name="disposing">マネージ リソースとアンマネージ リソースの両方を破棄する場合は true。マネージ  リソースのみを破棄する場合は false。</param>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)

            If disposing Then
                ' Assigning Nothing goes through the property setter, which detaches the handler
                ' from DrawListCell before the base disposal runs.
                DrawListCellEventHandler = Nothing
            End If

            MyBase.Dispose(disposing)

        End Sub

#Region "IDataGridViewEditingControl の実装"

        ''' <summary>
        ''' Builds the value the grid stores: the current Code paired with its display text. The
        ''' text comes from the first row that DataView.FindRows returns for Code, which searches
        ''' the view's sort key, read from the TextMember column. With no DataView or no matching
        ''' row, the text stays empty. The context argument is not used.
        ''' </summary>
        Public Function GetEditingControlFormattedValue(context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue

            Dim targetText As String = ""

            Dim dv As DataView = DataView

            If dv IsNot Nothing Then
                Dim dr As DataRowView = dv.FindRows(Code).FirstOrDefault
                If dr IsNot Nothing Then
                    ' ToString turns a DBNull field into an empty string, so a row with no text
                    ' also yields "".
                    targetText = dr.Item(TextMember).ToString
                End If
            End If

            Return New DgvCodeTextValue(Code, targetText)


        End Function

        Public Property EditingControlFormattedValue As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
            Get
                ' The getter always recomputes, so the text reflects the DataView at the moment
                ' the grid reads the value.
                Return GetEditingControlFormattedValue(DataGridViewDataErrorContexts.Formatting)
            End Get
            Set(value As Object)
                Dim colData As DgvCodeTextValue

                ' Anything other than a DgvCodeTextValue, including Nothing, is rejected with
                ' ArgumentException.
                If TypeOf value Is DgvCodeTextValue Then
                    colData = CType(value, DgvCodeTextValue)
                Else
                    Throw New System.ArgumentException("value")
                End If

                ' Only the code is applied. The incoming text is ignored and is derived again from
                ' the DataView when the value is read back.
                InitializeCode(colData.Code)

            End Set
        End Property

        Public Sub ApplyCellStyleToEditingControl(dgvCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
            ' The font comes from the cell style. The cell's normal back and fore colors go to the
            ' code part, while the control's own BackColor and ForeColor take the cell's selection
            ' colors.
            Font = dgvCellStyle.Font

            ' レイアウト確定
            CodeBackColor = dgvCellStyle.BackColor
            CodeForeColor = dgvCellStyle.ForeColor
            BackColor = dgvCellStyle.SelectionBackColor
            ForeColor = dgvCellStyle.SelectionForeColor
            ' 編集パネルの中でだけ左上へ寄せる (Mono は編集パネルが無くグリッドに直接置き、位置決めの後にここを呼ぶ)
            If Parent IsNot EditingControlDataGridView Then Location = New System.Drawing.Point(-1, -1)

        End Sub

        Protected Overrides Sub OnPreviewKeyDown(e As PreviewKeyDownEventArgs)

            ' Escape while the list is dropped down only closes the list. The open state is saved
            ' in m_EscapeHandled before DroppedDown is reset, because EditingControlWantsInputKey
            ' can no longer read it from DroppedDown once the list is closed.
            If (e.KeyData And Keys.KeyCode) = Keys.Escape Then
                m_EscapeHandled = DroppedDown
                If m_EscapeHandled Then
                    DroppedDown = False
                End If
            End If

            ' The base handler runs for every key, including Escape after the list has been
            ' closed.
            MyBase.OnPreviewKeyDown(e)

        End Sub

        ''' <summary>
        ''' Returns True for keys the control keeps and False for keys the grid handles first. Each
        ''' decision depends on the code selection, the modifier keys and whether the list is
        ''' dropped down.
        ''' </summary>
        Public Function EditingControlWantsInputKey(keyData As Keys, dgvWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey

            ' キーへの応答が True なら、キーは一旦コントロールにより処理されてから、
            ' 各コントロールの KeyDown イベントが呼び出されます。
            ' 応答が False なら、キーは各コントロールの KeyDown イベントの前にデータグリッドビュー
            ' により処理されます。

            Select Case keyData And Keys.KeyCode

                Case Keys.Left

                    ' Ctrl or Alt with Left always goes to the grid.
                    If (keyData And (Keys.Control Or Keys.Alt)) <> Keys.None Then
                        Return False
                    End If

                    ' With the caret at the start of the code and nothing selected, the grid
                    ' receives Left and moves to the previous cell. An empty Code also ends here.
                    If CodeSelectionLength = 0 AndAlso
                       CodeSelectionStart = 0 Then

                        Return False

                    End If

                    ' If the whole code is selected, for example Code "123" with a selection
                    ' length of 3, the selection collapses to a caret at 0 and the control keeps
                    ' the key.
                    If CodeSelectionLength = Code.Length Then

                        CodeSelectionStart = 0
                        CodeSelectionLength = 0
                        Return True

                    End If

                    Return True

                Case Keys.Right

                    ' Ctrl or Alt with Right always goes to the grid.
                    If (keyData And (Keys.Control Or Keys.Alt)) <> Keys.None Then
                        Return False
                    End If

                    ' If the caret is at or past the end with no selection, for example start 3 in
                    ' "123", the grid receives Right and moves to the next cell.
                    If CodeSelectionLength = 0 AndAlso
                       CodeSelectionStart >= Code.Length Then

                        Return False

                    End If

                    Return True

                Case Keys.Escape

                    ' Returns True only when OnPreviewKeyDown found the list open. In that case
                    ' Escape just closes the list and the grid does not also cancel the edit;
                    ' otherwise the grid receives Escape.
                    Return m_EscapeHandled

                Case Keys.Prior, Keys.Next

                    ' Page Up and Page Down stay in the control only while the list is open; with
                    ' the list closed, the grid pages through rows.
                    Return DroppedDown

                Case Keys.End, Keys.Home

                    ' Ctrl or Alt with Home or End goes to the grid only while the list is closed.
                    ' Plain Home and End always stay in the control.
                    If Not DroppedDown AndAlso (keyData And (Keys.Control Or Keys.Alt)) <> Keys.None Then
                        Return False
                    End If

                    Return True

                Case Keys.Up, Keys.Down

                    ' With the list closed, plain Up and Down go to the grid for row movement.
                    ' Alt+Up, Alt+Down, or any arrow while the list is open stays in the control.
                    If Not DroppedDown AndAlso (keyData And Keys.Alt) = Keys.None Then
                        Return False
                    End If

                    Return True

                Case Keys.F4

                    ' Only unmodified F4 is kept. F4 with Shift, Ctrl or Alt goes to the grid.
                    Return (keyData And (Keys.Shift Or Keys.Control Or Keys.Alt)) = Keys.None

            End Select

            ' Keys not listed above, such as Tab, Enter and Delete, are processed by the grid
            ' first.
            Return False

        End Function

        Public Sub PrepareEditingControlForEdit(selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
            ' When selectAll is False, the current selection is left as it is.
            If selectAll Then Me.SelectAll()
        End Sub

        Public Property EditingControlDataGridView As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView

        Public Property EditingControlRowIndex As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex

        Public Property EditingControlValueChanged As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged

        Public ReadOnly Property EditingPanelCursor As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
            Get
                Return Cursors.Arrow
            End Get
        End Property

        Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
            Get
                Return False
            End Get
        End Property

#End Region

        ''' <summary>
        ''' テキストボックス内容が変更されたとき発生するイベントを発生させます。
        ''' </summary>
        ''' <param name="e">イベントデータ</param>
        Protected Overrides Sub OnCodeChanged(e As EventArgs)

            ' The base raises CodeChanged first and the edit is flagged afterwards, so CodeChanged
            ' handlers still see the previous EditingControlValueChanged value.
            MyBase.OnCodeChanged(e)

            EditingControlValueChanged = True

            ' NotifyCurrentCellDirty tells the grid the cell has an uncommitted change. The call
            ' is skipped while no grid is assigned.
            If EditingControlDataGridView IsNot Nothing Then
                EditingControlDataGridView.NotifyCurrentCellDirty(True)
            End If

        End Sub

        ''' <summary>
        ''' リスト幅を取得します
        ''' </summary>
        ''' <returns>リストの幅</returns>
        Public Overrides Function GetDropDownListWidth() As Integer

            ' A positive DropDownWidth overrides the computed width.
            If DropDownWidth > 0 Then
                Return DropDownWidth
            End If

            ' Otherwise the width follows the current column. For example, a 120-pixel column
            ' gives 126 with the unscaled grip of 6, or 120 plus the system scroll bar width when
            ' the list is scrollable. The column at the current address must be a
            ' DgvCodeTextBoxColumnPx, or the cast throws InvalidCastException.
            Dim p As Point = EditingControlDataGridView.CurrentCellAddress
            If p.X >= 0 Then
                Dim col As DgvCodeTextBoxColumnPx = CType(EditingControlDataGridView.Columns(p.X), DgvCodeTextBoxColumnPx)
                Return col.Width + If(IsListScrollable, SystemInformation.VerticalScrollBarWidth, m_GripWidth)
            End If

            ' With no current cell (column index -1), the base width is used.
            Return MyBase.GetDropDownListWidth()
        End Function

        ''' <summary>
        ''' キーが押下 (押し下げ) されたときに生じるイベントを発生させます。
        ''' </summary>
        ''' <param name="e">イベントデータ</param>
        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)

            ' Every printable ASCII character except space and the digits is marked handled before
            ' the base sees it. The range '!' to '/' covers the punctuation before '0', and ':' to
            ' '~' covers the rest, including all letters. So 'A' is rejected, while '7' or a space
            ' passes.
            Select Case e.KeyChar
                Case "!"c To "/"c
                    e.Handled = True
                Case ":"c To "~"c
                    e.Handled = True
            End Select

            MyBase.OnKeyPress(e)

        End Sub

        ''' <summary>
        ''' イベント描画
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property DrawListCellEventHandler As EventHandler(Of DrawListCellEventArgs)
            Get
                Return m_DrawListCellEventHandler
            End Get
            Set(value As EventHandler(Of DrawListCellEventArgs))
                ' The previously attached handler is detached first, so at most one handler is
                ' attached through this property at a time. Assigning Nothing only detaches.
                If m_DrawListCellEventHandler IsNot Nothing Then
                    RemoveHandler DrawListCell, m_DrawListCellEventHandler
                    m_DrawListCellEventHandler = Nothing
                End If

                If value IsNot Nothing Then
                    m_DrawListCellEventHandler = value
                    AddHandler DrawListCell, m_DrawListCellEventHandler
                End If
            End Set
        End Property

    End Class

End Namespace
