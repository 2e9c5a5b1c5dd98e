' Extends DataGridView with extra events and behavior. CurrentRowChanged fires when the current
' cell moves to a different row. Horizontal wheel messages are decoded in WndProc and passed
' through DoMouseHWheel, which raises MouseHWheel and scrolls whole columns via WheelHScroll. Key
' filtering for Ctrl+0 and Escape is applied identically in ProcessDialogKey and
' ProcessDataGridViewKey. GetClipboardContent lets a ClipboardContent handler supply the copied
' data. It can also draw a border after WM_PAINT or control the focus frame. Before each
' current-cell move, an internal scrolling value is reset through reflection.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Reflection

<ToolboxItem(True)>
<ToolboxBitmap(GetType(DataGridView))>
<Description("拡張 DataGridView。")>
Public Class DataGridViewEx
    Inherits DataGridView

    ''' <summary> CurrentRowChanged event </summary>
    <Browsable(True)>
    <Category("Custom")>
    Public Event CurrentRowChanged As EventHandler
    ''' <summary> MouseHWheel event </summary>
    <Browsable(True)>
    <Category("Custom")>
    Public Event MouseHWheel As EventHandler(Of MouseEventArgs)
    ''' <summary> ClipboardContent event </summary>
    <Browsable(True)>
    <Category("Custom")>
    Public Event ClipboardContent As EventHandler(Of ClipboardContentEventArgs)

    '' API 定数
    Private Const WM_PAINT As Integer = &HF
    ''' <summary>
    ''' Horizontal wheel message. WndProc handles it entirely here and never passes it to the base
    ''' class.
    ''' </summary>
    Private Const WM_MOUSEHWHEEL As Integer = &H20E

    '' ホイールイベント方向
    Private Const WHEEL_DELTA As Integer = 120

    '                            ##############################
    '##############################       プロパティ部分       #############################
    '                            ##############################

    ' 枠を描画するかを示します。
    Private m_DrawBorder As Boolean = False
    ' DrawBorder プロパティ使用時の枠線の色
    Private m_BorderColor As Color = Color.Silver
    ' フォーカス枠を常に描画するかを示します
    Private m_DrawFocusFrame As TriState = TriState.UseDefault
    ' キーコードNULLの入力を許可するか(0,NumPad0キー)
    Private m_AllowEntryNull As Boolean = False
    ' [Esc]キーの入力動作(Enum EscapeKeyMode)
    Private m_EscapeKeyMode As EscapeKeyMode = EscapeKeyMode.AllCancel
    ' 現在選択されているセルのアドレス 前回格納値
    Private m_CurrentCellAddress As Point = Point.Empty
    ' マウスホイールを受け取るか
    Private m_AcceptMouseWheel As Boolean = True
    ' 横方向へのホイールのデルタ積分値
    Private m_HWheelDelta As Integer = 0

    '                              ############################
    '##############################       コンストラクタ       ############################
    '                              ############################
    ''' <summary> New </summary>
    Public Sub New()
        ' Raise ControlStyles.ContainerControl.
        SetStyle(ControlStyles.ContainerControl, True)
        ' Set DoubleBuffered true.
        DoubleBuffered = True
        ' Set EnableHeadersVisualStyles false
        MyBase.EnableHeadersVisualStyles = False
        ' 列の自動生成を行わない
        AutoGenerateColumns = False
    End Sub

    '                              ##########################
    '##############################       オーバーライド       ##########################
    '                              ##########################

    ' 標準コードへのオーバーライド

    '' セル移動で左へ移動するとカーソルの位置が隠れることへの対策
    ' <inheritdoc />
    Protected Overrides Function SetCurrentCellAddressCore(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal setAnchorCellAddress As Boolean, ByVal validateCurrentCell As Boolean, ByVal throughMouseClick As Boolean) As Boolean
        ' 対策
        ResetLastTotallyDisplayedScrollingCol()

        ' 通常処理
        Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
    End Function
    ''' <summary> 
    ''' DataGrid の不具合を解決する暫定対応
    ''' Private Field が現在の仕様では隠されており、直接変更することが不可能なため、
    ''' System.Reflection を利用して、 DataGrid の Private Field へアクセスする
    ''' </summary>
    ''' <returns>処理の成否</returns>
    Protected Function ResetLastTotallyDisplayedScrollingCol() As Boolean
        ' DataGridView の displayedBandsInfo Private Field を取得する
        Dim dgvType As Type = GetType(DataGridView)
        ' Every lookup step returns False and changes nothing if the member is not found.
        ' SetCurrentCellAddressCore ignores the result, so a failed lookup leaves the move working
        ' as usual.
        Dim displayedBandsInfo As FieldInfo = dgvType.GetField("displayedBandsInfo", BindingFlags.Instance Or BindingFlags.NonPublic)
        If displayedBandsInfo Is Nothing Then Return False

        ' displayedBandsInfo の値を取得する
        Dim bandsInfo As Object = displayedBandsInfo.GetValue(Me)
        If bandsInfo Is Nothing Then Return False

        ' LastTotallyDisplayedScrollingCol プロパティを取得する
        Dim propLastTotallyDisplayedScrollingCol As PropertyInfo = bandsInfo.GetType.GetProperty("LastTotallyDisplayedScrollingCol", BindingFlags.Instance Or BindingFlags.Public)
        If propLastTotallyDisplayedScrollingCol Is Nothing Then Return False

        ' LastTotallyDisplayedScrollingCol プロパティへ値を代入する
        propLastTotallyDisplayedScrollingCol.SetValue(bandsInfo, -1, Nothing)

        Return True
    End Function

    '' CurrentRowChanged イベント対応
    ''' <summary> 
    ''' カレントセルが変更されたときに発生します。
    ''' </summary>
    ''' <param name="e">An <see cref="EventArgs"/> that contains the event data.</param>
    Protected Overrides Sub OnCurrentCellChanged(ByVal e As EventArgs)
        ' Runs before the base call, so CurrentRowChanged handlers see the new row before
        ' CurrentCellChanged handlers run.
        CallCurrentRowChanged()

        ' 通常処理
        MyBase.OnCurrentCellChanged(e)
    End Sub
    ''' <summary> CurrentRowChanged イベントの発行を行う </summary>
    Private Sub CallCurrentRowChanged()
        ' カレントセルのアドレスを取得する
        Dim cellAddress As Point = CurrentCellAddress

        ' 前回格納している値と Y座標が異なっていれば 行が変更されている
        If cellAddress.Y <> m_CurrentCellAddress.Y Then
            ' 行が変更されている
            OnCurrentRowChanged(EventArgs.Empty)
        End If

        ' 値を格納
        m_CurrentCellAddress = cellAddress
    End Sub
    ' <summary> CurrentRowChanged イベントを発生させます。 </summary>
    Protected Overridable Sub OnCurrentRowChanged(ByVal e As EventArgs)
        RaiseEvent CurrentRowChanged(Me, e)
    End Sub

    '' 枠を描画する
    ' <summary> rect に基づいた枠を描写します </summary>
    ' <param name="rect">枠を描画する範囲</param>
    <DebuggerStepThrough()>
    Protected Sub DrawBorderRect(ByVal rect As Rectangle)
        ' Draws through CreateGraphics right after the base paint, not inside a Paint event.
        ' Subtracting 1 keeps the right and bottom lines of the 1-pixel pen inside the client
        ' area. Example: 100×50 gives lines at x 99 and y 49.
        Using pn As New Pen(m_BorderColor)
            Using g As Graphics = CreateGraphics()
                g.DrawRectangle(pn, rect.X, rect.Y, rect.Width - 1, rect.Height - 1)
            End Using
        End Using
    End Sub

    '' フォーカス枠を常に描画する対応
    ' <inheritdoc />
    Protected Overrides Sub OnCellPainting(ByVal e As DataGridViewCellPaintingEventArgs)
        MyBase.OnCellPainting(e)

        ' UseDefault leaves all cell painting to the base class.
        If m_DrawFocusFrame = TriState.UseDefault Then Exit Sub

        Dim currentCell As Point = CurrentCellAddress

        If e.ColumnIndex = currentCell.X AndAlso e.RowIndex = currentCell.Y Then

            ' For the current cell only, everything except the focus cue is painted. With False,
            ' that means no focus frame at all. With True, the frame below is drawn regardless of
            ' focus state.
            e.Paint(e.ClipBounds, e.PaintParts And Not DataGridViewPaintParts.Focus)

            If m_DrawFocusFrame = TriState.True Then
                Dim rect As Rectangle = e.CellBounds
                ' The cell bounds are shrunk by one pixel so the dotted frame sits inside the cell
                ' edge.
                rect.Width -= 1
                rect.Height -= 1
                ControlPaint.DrawFocusRectangle(e.Graphics, rect)
            End If

            ' Marks the cell as already painted, so the default painting does not draw over it.
            e.Handled = True
        End If
    End Sub

    ' <inheritdoc />
    Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
        ' When disabled, the base class is skipped, so neither vertical wheel scrolling nor
        ' MouseWheel handlers run.
        If m_AcceptMouseWheel Then
            ' マウスホイールを受け取る
            MyBase.OnMouseWheel(e)
        End If
    End Sub
    ''' <summary>
    ''' MouseHWheel が上がったときに発生します。
    ''' </summary>
    ''' <param name="e">MouseEventArgs</param>
    Protected Overridable Sub OnMouseHWheel(ByVal e As MouseEventArgs)
        RaiseEvent MouseHWheel(Me, e)
    End Sub
    ''' <summary>
    ''' 横方向のホイール操作を処理し、メッセージの結果を返します
    ''' </summary>
    ''' <param name="e">MouseEventArgs</param>
    ''' <returns>常に 1 を返す</returns>
    Private Function DoMouseHWheel(ByVal e As MouseEventArgs) As IntPtr
        Dim ret As IntPtr

        ' Without a visible horizontal scrollbar, the delta is not accumulated and MouseHWheel is
        ' not raised. The message result is still 1.
        If Not HorizontalScrollBar.Visible Then
            ' スクロールバーが表示されない場合、MouseHWheelイベントは処理されない
            ret = New IntPtr(1)
        Else
            ' OnMouseHWheel
            OnMouseHWheel(e)
            ' WheelHScroll
            ret = WheelHScroll(e)
        End If

        Return ret
    End Function
    ' WM_MOUSEHWHEEL において、横スクロールを実行する
    Private Function WheelHScroll(ByVal e As MouseEventArgs) As IntPtr
        ' マウスホイールの積分値を更新する
        m_HWheelDelta += e.Delta

        ' マウスホイールのデルタの絶対値が 60 以上の場合
        If m_HWheelDelta >= WHEEL_DELTA \ 2 OrElse m_HWheelDelta <= -(WHEEL_DELTA \ 2) Then
            ' 固定列の最後のインデックス(固定列が無い場合は -1)
            Dim lastFrozenIndex As Integer? = (From c As DataGridViewColumn In Columns Where c.Frozen Select c.Index).Cast(Of Integer?)().LastOrDefault()
            ' LastOrDefault over the Integer? sequence yields Nothing when no column is frozen,
            ' which maps to -1. The first scrollable index then becomes 0.
            Dim lastScrollingIndex As Integer = If(lastFrozenIndex.HasValue, lastFrozenIndex.Value, -1)
            ' スクロール後の先頭列
            Dim scrollingCount As Integer = FirstDisplayedScrollingColumnIndex + m_HWheelDelta \ (WHEEL_DELTA \ 2)
            ' 移動量の正規化範囲
            scrollingCount = Math.Min(Math.Max(scrollingCount, lastScrollingIndex + 1), ColumnCount - 1)

            ' スクロールする
            Dim stepDir As Integer = If(m_HWheelDelta > 0, 1, -1)
            Dim visibleIndex As Integer = FindVisibleColumnIndex(scrollingCount, lastScrollingIndex + 1, stepDir)
            ' First searches in the scroll direction, then back the other way, so hidden columns
            ' are skipped. If nothing is found (for example with zero columns), the scroll
            ' position stays as it was.
            If visibleIndex < 0 Then visibleIndex = FindVisibleColumnIndex(scrollingCount, lastScrollingIndex + 1, -stepDir)
            If visibleIndex >= 0 Then FirstDisplayedScrollingColumnIndex = visibleIndex
            ' マウスのデルタ値を正規化
            m_HWheelDelta = m_HWheelDelta Mod (WHEEL_DELTA \ 2)
        End If

        ' MouseHWheel event の結果は必ず 1
        Return New IntPtr(1)
    End Function
    ' index から stepDir 方向へ、表示されている列のインデックスを探す(見つからない場合は -1)
    Private Function FindVisibleColumnIndex(ByVal index As Integer, ByVal minIndex As Integer, ByVal stepDir As Integer) As Integer
        Dim i As Integer = index
        ' Walks from index by stepDir while staying inside [minIndex, ColumnCount). Example: index
        ' 5 with columns 5 and 6 hidden and step +1 returns 7.
        Do While i >= minIndex AndAlso i < ColumnCount
            If Columns(i).Visible Then Return i
            i += stepDir
        Loop
        Return -1
    End Function
    ' WM_MOUSEHWHEEL の際に処理を行う
    Private Sub MouseHWheelMsg(ByRef m As Message)
        ' <キー>押下ステータス
        Dim buttons As MouseButtons = GET_KEYSTATE_WPARAM(m.WParam)
        ' マウスクリック数
        Dim clicks As Integer = 1
        ' マウスカーソルのX座標
        Dim x As Integer = GET_X_LPARAM(m.LParam)
        ' マウスカーソルのY座標
        Dim y As Integer = GET_Y_LPARAM(m.LParam)
        ' ホイールを回転されたノッチの数を示す符号付き整数
        Dim delta As Short = GET_WHEEL_DELTA_WPARAM(m.WParam)

        ' MouseEventArgs を作成する
        Dim args As New MouseEventArgs(buttons, clicks, x, y, delta)

        ' MouseHWheel イベントの発生および、 WheelHScroll の実行
        m.Result = DoMouseHWheel(args)
    End Sub

    ' IntPtr の下位32ビットを符号付き整数として返す
    Private Shared Function LowInt32(ByVal ptr As IntPtr) As Integer
        ' Converts through Int64 bytes instead of calling IntPtr.ToInt32, which can overflow on
        ' 64-bit values. On little-endian Windows, offset 0 holds the low 32 bits.
        Return BitConverter.ToInt32(BitConverter.GetBytes(ptr.ToInt64()), 0)
    End Function

    ' LParamに含まれるY座標を返す
    Private Shared Function GET_Y_LPARAM(ByVal lParam As IntPtr) As Integer
        ' An arithmetic right shift on an Int32 keeps the sign of the high word. Example:
        ' 0xFFFE0010 gives Y = -2.
        Return LowInt32(lParam) >> 16
    End Function

    ' LParamに含まれるX座標を返す
    Private Shared Function GET_X_LPARAM(ByVal lParam As IntPtr) As Integer
        ' Takes the low word and sign-extends it by hand. Example: 0xFFF0 becomes 65520 - 65536 =
        ' -16.
        Dim retVal As Integer = LowInt32(lParam) And &HFFFF

        ' 符号付きのデータを適切に扱うための処理
        If (retVal And &H8000) = 0 Then
            Return retVal
        Else
            Return retVal - &H10000
        End If
    End Function

    ''' <summary>
    ''' WParamに含まれる、マウスボタンの状態を返す
    ''' </summary>
    ''' <param name="wParam">メッセージのWParam</param>
    Private Shared Function GET_KEYSTATE_WPARAM(ByVal wParam As IntPtr) As MouseButtons
        ' Maps only the five mouse-button bits. Bits 0x4 and 0x8 are not mapped and are dropped.
        Dim keyState As Integer = LowInt32(wParam) And &HFFFF
        Dim buttons As MouseButtons = MouseButtons.None
        If (keyState And &H1) <> 0 Then buttons = buttons Or MouseButtons.Left
        If (keyState And &H2) <> 0 Then buttons = buttons Or MouseButtons.Right
        If (keyState And &H10) <> 0 Then buttons = buttons Or MouseButtons.Middle
        If (keyState And &H20) <> 0 Then buttons = buttons Or MouseButtons.XButton1
        If (keyState And &H40) <> 0 Then buttons = buttons Or MouseButtons.XButton2
        Return buttons
    End Function

    ' WParamに含まれるホイールのデルタ値
    Private Shared Function GET_WHEEL_DELTA_WPARAM(ByVal wParam As IntPtr) As Short
        ' After the arithmetic shift, the value is already within Short range, so the conversion
        ' cannot overflow. Example: high word 0xFF88 gives -120.
        Return CType(LowInt32(wParam) >> 16, Short)
    End Function

    '' キーコードNULLの入力を許可する, [Esc]キーの入力を許可する
    ' <inheritdoc />
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        ' Ctrl with 0 or NumPad0 is swallowed unless AllowEntryNull is set. PressedKeyCode ignores
        ' modifiers, so the Control bit is tested separately here.
        If Not m_AllowEntryNull AndAlso _
           ((keyData And Keys.Control) <> 0) AndAlso _
           PressedKeyCode(keyData, Keys.D0, Keys.NumPad0) Then

            Return True

        ElseIf PressedKeyCode(keyData, Keys.Escape) AndAlso ProcessMyEscapeKey() Then

            Return True

        Else
            Return MyBase.ProcessDialogKey(keyData)

        End If
    End Function

    ' <inheritdoc />
    Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
        ' The same rules as ProcessDialogKey, repeated for keys that arrive through the grid's own
        ' key path, so the behavior does not depend on which route a key takes.
        If Not m_AllowEntryNull AndAlso _
           e.Control AndAlso _
           PressedKeyCode(e.KeyCode, Keys.D0, Keys.NumPad0) Then

            Return True

        ElseIf PressedKeyCode(e.KeyCode, Keys.Escape) AndAlso ProcessMyEscapeKey() Then

            Return True

        Else
            Return MyBase.ProcessDataGridViewKey(e)

        End If
    End Function

    ''' <summary>
    ''' [Esc]キーの押下に基づいて、キャンセル処理を行うかを返します
    ''' </summary>
    ''' <returns>[Esc]によるキャンセル処理を行う場合 True を返す</returns>
    Protected Function ProcessMyEscapeKey() As Boolean
        ' True means this control consumes Escape. AllCancel lets the base handle it every time.
        ' EditCellCanel consumes it only when the current cell has no uncommitted edit. NoCancel
        ' always consumes it. Any other value leaves the Select and returns the default False.
        Select Case m_EscapeKeyMode
            Case EscapeKeyMode.AllCancel
                Return False

            Case EscapeKeyMode.EditCellCanel
                Return Not IsCurrentCellDirty

            Case EscapeKeyMode.NoCancel
                Return True
        End Select
    End Function

    ''' <summary>
    ''' 特定のキーが押下された際に True を返します。
    ''' </summary>
    ''' <param name="keyData">キーコード</param>
    ''' <param name="keys_p">調査するキーデータを格納した Keys[]</param>
    ''' <returns>特定のキーが押下された場合 True</returns>
    Protected Shared Function PressedKeyCode(ByVal keyData As Keys, ByVal ParamArray keys_p As Keys()) As Boolean
        ' キーがメタキーと共に押下されている場合の抑止
        Dim keyCode As Keys = keyData And Keys.KeyCode
        Return keys_p.Any(Function(k As Keys) k = keyCode)
    End Function

    ' <inheritdoc />
    Public Overrides Function GetClipboardContent() As DataObject
        ' Handlers run before the base content is built. If a handler sets Handled, its Data is
        ' returned as is, including Nothing.
        Dim e As New ClipboardContentEventArgs
        OnClipboardContent(e)
        If e.Handled Then
            Return e.Data
        Else
            Return MyBase.GetClipboardContent()
        End If
    End Function
    ''' <summary>
    ''' ClipboardContent イベントを発生させます。
    ''' </summary>
    ''' <param name="e">ClipboardContentEventArgs</param>
    Public Overridable Sub OnClipboardContent(ByVal e As ClipboardContentEventArgs)
        RaiseEvent ClipboardContent(Me, e)
    End Sub

    ' <inheritdoc />
    <DebuggerHidden()>
    Protected Overrides Sub WndProc(ByRef msg As Message)
        Select Case msg.Msg
            Case WM_PAINT
                ' The base paints first, so the optional border is drawn on top of the finished
                ' grid.
                MyBase.WndProc(msg)
                ' アイテムリストの枠線を描画
                If BorderStyle = Windows.Forms.BorderStyle.FixedSingle AndAlso _
                   m_DrawBorder Then
                    DrawBorderRect(ClientRectangle)
                End If

            Case WM_MOUSEHWHEEL
                ' The base WndProc is never called for this message. m.Result is set from
                ' DoMouseHWheel.
                MouseHWheelMsg(msg)
                ' MouseHWheelイベントの発生のみで処理を終了する
                Return
            Case Else
                MyBase.WndProc(msg)

        End Select
    End Sub

    '                            ###############################
    '##############################       プロパティ実装       ###############################
    '                            ###############################

    '' 枠を描画する
    <Browsable(True)> _
    <Category("Appearance")> _
    <Description("枠を描画するかを示します。")> _
    <DefaultValue(False)> _
    Public Property DrawBorder As Boolean
        Get
            Return m_DrawBorder
        End Get
        Set(value As Boolean)
            If m_DrawBorder <> value Then
                m_DrawBorder = value
                ' Invalidate triggers WM_PAINT, where WndProc draws the border only if BorderStyle
                ' is also FixedSingle.
                Invalidate()
            End If
        End Set
    End Property

    '' DrawBorder プロパティ使用時の枠線の色
    <Browsable(True)> _
    <Category("Appearance")> _
    <Description("DrawBorder プロパティ使用時の枠線の色です。")> _
    <DefaultValue(GetType(Color), "Silver")> _
    Public Property BorderColor As Color
        Get
            Return m_BorderColor
        End Get
        Set(value As Color)
            If m_BorderColor <> value Then
                m_BorderColor = value
                Invalidate()
            End If
        End Set
    End Property

    '' フォーカス枠を常に描画する
    <Browsable(True)> _
    <Category("Appearance")> _
    <Description("フォーカス枠を常に描画するかを示します。")> _
    <DefaultValue(GetType(TriState), "UseDefault")> _
    Public Property DrawFocusFrame As TriState
        Get
            Return m_DrawFocusFrame
        End Get
        Set(value As TriState)
            If m_DrawFocusFrame <> value Then
                m_DrawFocusFrame = value

                ' Only the current cell's painting depends on this setting, so only that cell is
                ' repainted.
                If CurrentCell IsNot Nothing Then
                    InvalidateCell(CurrentCell)
                End If
            End If
        End Set
    End Property

    '' キーコードNULLの入力を許可する
    <Browsable(True)> _
    <Category("Behavior")> _
    <Description("キーボードからNULLの入力を許可するかを指定します。")> _
    <DefaultValue(False)> _
    Public Overridable Property AllowEntryNull As Boolean
        Get
            Return m_AllowEntryNull
        End Get
        Set(ByVal value As Boolean)
            m_AllowEntryNull = value
        End Set
    End Property

    '' [Esc]キーの入力を許可する
    <Browsable(True)> _
    <Category("Behavior")> _
    <Description("[Esc]キーの入力を許可するかを指定します。")> _
    <DefaultValue(GetType(EscapeKeyMode), "AllCancel")> _
    Public Overridable Property EscapeKeyMode As EscapeKeyMode
        Get
            Return m_EscapeKeyMode
        End Get
        Set(ByVal value As EscapeKeyMode)
            m_EscapeKeyMode = value
        End Set
    End Property

    '' EnableHeadersVisualStyles プロパティ対応
    <DefaultValue(False)> _
    Public Overloads Property EnableHeadersVisualStyles() As Boolean
        Get
            ' Hidden so the designer default matches the False set in the constructor.
            Return MyBase.EnableHeadersVisualStyles
        End Get
        Set(ByVal value As Boolean)
            MyBase.EnableHeadersVisualStyles = value
        End Set
    End Property

    '' マウスホイールを受け取るか
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Browsable(False)> _
    Public Property AcceptMouseWheel As Boolean
        Get
            Return m_AcceptMouseWheel
        End Get
        Set(value As Boolean)
            m_AcceptMouseWheel = value
        End Set
    End Property
End Class

''' <summary> ClipboardContent イベント </summary>
Public Class ClipboardContentEventArgs
    Inherits HandledEventArgs

    Public Sub New()
        ' Handled starts as False (from HandledEventArgs), so GetClipboardContent uses the base
        ' content unless a handler opts in.
        Me.Data = Nothing
    End Sub

    ''' <summary> 任意のデータオブジェクト(既定は null) </summary>
    Public Property Data() As DataObject

End Class
