' A single-line code-entry text box that matches its text against a code column of a DataView and
' drives a drop-down list shared by all instances. Each text change passes through OnTextChanged,
' which uses the extension searches to set SelectedIndex to the first row whose code starts with
' the text and FitCodeIndex to the first row whose code equals it. Programmatic text changes go
' through SetTextWrapper, which sets flags deciding whether that pass raises TextChanged, raises
' index events and marks the code modified, then restores them. Ownership of the static list
' passes to the focused box through HasDropDownList. DroppedDown, the key handlers and the index
' setters act on the list only while this box owns it.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Resources
Imports System.Text.RegularExpressions
Imports System.Windows.Forms.Design

''' <summary>
''' This class implements NLCodeBox component.
''' </summary>
<Designer("BelviVio.Pelnolor.Libs.Controls.Design.NLCodeTextBoxDesigner, NLCmnControls.Design"),
 ToolboxBitmap(GetType(TextBox)), Description("コードボックス コントロール。")>
Public Class NLCodeBox

  Inherits TextBoxExBase
  Implements INLCodeBoxCore, INLCodeBoxDuo

  ' デフォルト値

  ''' <summary>DropDownList に表示する項目の最大数のデフォルト値。</summary>
  Private Const DEFAULT_MAX_DROPDOWN_ITEMS As Integer = 8

  ''' <summary>最大文字列数。</summary>
  Private Const DEFAULT_MAX_LENGTH As Integer = 1

  ' (集団の)メンバーインデックス定数

  ''' <summary>メンバー位置未取得。</summary>
  Private Const MEMBER_NDX_UNDEFINED As Integer = -2

  ' イベント

  ''' <summary>選択インデックスが変更されたとき。</summary>
  <Browsable(True), Category("Behavior"),
   Description("選択インデックスが変更されたときに発生します。")>
  Public Event SelectedIndexChanged As EventHandler

  ''' <summary>
  ''' Raised when the index of the first row whose code equals the text exactly changes. It can
  ''' differ from SelectedIndex, which follows a prefix match.
  ''' </summary>
  <Browsable(True), Category("Custom"),
   Description("一致コードインデックスが変更したときに発生します。")>
  Public Event FitCodeIndexChanged As EventHandler

  ''' <summary>
  ''' Raised only by OnDropDown, which nothing in this class calls; callers reach it through
  ''' INLCodeBoxCore.
  ''' </summary>
  <Browsable(True), Category("Custom"),
   Description("ドロップダウン部分が表示されたときに発生します。")>
  Public Event DropDown As EventHandler

  ''' <summary>ドロップダウン部分が閉じたことを表します。</summary>
  <Browsable(True), Category("Custom"),
   Description("ドロップダウン部分が閉じたことを示します。")>
  Public Event DropDownClosed As EventHandler

  ''' <summary>DropDownList のセルを描画する必要があるときに発生します。</summary>
  <Browsable(True), Category("Custom"),
   Description("DropDownList のセルを描画する必要があるときに発生します。")>
  Public Event DrawListCell As EventHandler(Of DrawListCellEventArgs)

  ' Static フィールド

  ''' <summary>ドロップダウンリストボックス。</summary>
  Private Shared s_SharedDropDownList As NLCodeListBox

  ' インスタンス変数

  ''' <summary>DropDownList に表示する項目の最大数。</summary>
  Private m_MaxDropDownItems As Integer = DEFAULT_MAX_DROPDOWN_ITEMS
  ''' <summary>DropDownList の表示幅。</summary>
  Private m_DropDownWidth As Integer = 0
  ''' <summary>コードの値として使用するプロパティ。</summary>
  Private m_CodeMember As String = ""
  ''' <summary>表示名として使用するプロパティ。</summary>
  Private m_TextMember As String = ""

  ''' <summary>
  ''' Pushed to the shared list by the CustomDraw setter, and only while this box owns the list.
  ''' </summary>
  Private m_CustomDraw As Boolean = False

  ''' <summary>データビュー。</summary>
  Private m_DataView As DataView

  ''' <summary>コードプロパティインデックス番号</summary>
  Private m_CodeMemberNdx As Integer = MEMBER_NDX_UNDEFINED

  ''' <summary>
  ''' Column position of TextMember in the view's table: -1 when the name is not found,
  ''' MEMBER_NDX_UNDEFINED when no view or name is set. TextMemberNdxAdj maps both to column 0.
  ''' </summary>
  Private m_TextMemberNdx As Integer = MEMBER_NDX_UNDEFINED

  ''' <summary>選択インデックス。</summary>
  Private m_SelectedIndex As Integer = -1

  ''' <summary>一致コードインデックス。</summary>
  Private m_FitCodeIndex As Integer = -1

  ''' <summary>コード変更済みか否か。</summary>
  Private m_CodeModified As Boolean = False

  ''' <summary>TextChangedイベントを上げるか否か。</summary>
  Private m_RaiseTextChanged As Boolean = False

  ''' <summary>SelectedIndexChangedイベントを上げるか否か。</summary>
  Private m_RaiseIndexChanged As Boolean = False

  ''' <summary>テキスト変更が発生以降にコード変更済み状態にするか否か。</summary>
  Private m_SetCodeModifiedFromTextChanged As Boolean = False

  ''' <summary>
  ''' Set when an Up or Down key-down was forwarded to the shared list. OnKeyUp then forwards only
  ''' the matching key-up, and not the one from the press that merely opened the list.
  ''' </summary>
  Private m_SendUpDownKey As Boolean = False

  ' コンストラクタ

  Public Sub New()
    ' These values equal the ones named in the DefaultValue attributes, so the designer does not
    ' serialize them while unchanged.
    AutoDropDown = False
    GridColor = Color.Silver

    ' The border, IME and length defaults match the DefaultValue attributes on the shadowing
    ' properties below, so the box starts limited to one character.
    MyBase.BorderStyle = BorderStyle.FixedSingle
    MyBase.ImeMode = Windows.Forms.ImeMode.Disable
    MyBase.MaxLength = DEFAULT_MAX_LENGTH
  End Sub

  ' 解放時

  Protected Overrides Sub Dispose(disposing As Boolean)
    ' Giving up ownership closes the shared list if it is open and clears its TargetCodeBox, so
    ' the static list no longer points at this disposed box.
    If disposing Then
      ' 自分自身がドロップダウンリストの所有者場合、その関連付けを解除
      HasDropDownList = False
    End If
    MyBase.Dispose(disposing)
  End Sub

  ' 作成時initializeComponent そしてコントロール生成の後

  Protected Overrides Sub OnCreateControl()
    ' These flags start False, so text changes made before creation raise neither TextChanged nor
    ' index events and do not mark the code modified. Any earlier SetTextWrapper call has already
    ' reset them to True.
    MyBase.OnCreateControl()

    '-- (例外を避けるため、ResetText で) テキストが初期化されてから以降、OnTextChanged で
    '-- テキストに関連する処理を行うために true。
    m_RaiseTextChanged = True
    '-- (例外を避けるため、ResetText で) 選択インデックスが初期化されてから以降、
    '-- OnTextChanged で選択インデックスに関連する処理を行うために true。
    m_RaiseIndexChanged = True
    '-- (例外を避けるため、ResetText で) テキストが初期化されてから以降、OnTextChanged でコード変更判定を
    '-- 行うために true。
    m_SetCodeModifiedFromTextChanged = True
  End Sub

  ' 初期設定

  ' クリア

  ''' <summary>状態を初期化します。</summary>
  Public Sub Clear()
    ' The wrapper call below passes False for marking the code modified, so this stays False.
    m_CodeModified = False

    '-- 必要に応じたドロップダウンリストの非表示化
    DroppedDown = False

    '-- テキスト・インデックスの再設定
    SetTextWrapper("", False, False, False)
    ' Clearing the text still runs OnTextChanged, where an empty string prefix-matches row 0 of a
    ' non-empty view. Both indexes are therefore forced back to -1 here, without raising events.
    m_SelectedIndex = -1
    m_FitCodeIndex = -1
  End Sub

  ' 初期コードの設定

  ''' <summary>コードを初期化します。</summary>
  ''' <remarks></remarks>
  Private Sub InitializeCode(code_p As String) Implements INLCodeBoxCore.InitializeCode

    ' Resets the box to a given code without raising TextChanged or index events and without
    ' marking the code modified.
    m_CodeModified = False
    DroppedDown = False
    SetTextWrapper(code_p, False, False, False)
    ' Matching is repeated because TextBox raises no TextChanged when the text is unchanged, and
    ' OnTextChanged skips matching in design mode. Initializing to the code already shown still
    ' recomputes both indexes against the current view.
    SetIndexFromText(code_p, False)

  End Sub

  ' イベント処理

  ' フォーカス取得時

  Protected Overrides Sub OnEnter(e As EventArgs)
    ' Entering takes the single shared list from whichever box owned it. Restarting the modified
    ' flag means CodeModified reflects only edits made since this box was entered.
    HasDropDownList = True
    If AutoDropDown Then DroppedDown = True
    m_CodeModified = False

    MyBase.OnEnter(e)
  End Sub

  ' フォーカス離脱時

  Protected Overrides Sub OnLeave(e As EventArgs)
    ' Releasing the shared list also closes it if it was open.
    HasDropDownList = False

    MyBase.OnLeave(e)
  End Sub

  ' 読み取り専用プロパティ値の変更時

  Protected Overrides Sub OnReadOnlyChanged(e As EventArgs)
    '-- ドロップダウン中で、読み取り専用へ変更された場合は非表示に
    If [ReadOnly] AndAlso DroppedDown Then DroppedDown = False

    ' The list is hidden before the base raises ReadOnlyChanged, so handlers already see it
    ' closed.
    MyBase.OnReadOnlyChanged(e)
  End Sub

  ' ユーザーとして コントロール内の変更のフラグを設定/解除します

  Protected Overrides Sub OnModifiedChanged(e As EventArgs)
  End Sub

  ' キーボード Up・Down キーが押されたとき

  ''' <summary>
  ''' コントロールにフォーカスがある状態でキーが押されたときに発生します。
  ''' </summary>
  ''' <param name="e"></param>
  Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
    ' The base runs first, so a KeyDown handler that sets e.Handled stops the drop-down handling
    ' below.
    MyBase.OnKeyDown(e)

    ' イベントが処理されたなら、これ以上何もしない
    If e.Handled Then Exit Sub

    Select Case e.KeyCode
      ' Page Up and Page Down are always swallowed, and they page the shared list only while it is
      ' open.
      Case Keys.Prior, Keys.Next   ' Page Up / Page Down

        e.Handled = True
        If Not DroppedDown Then Exit Sub

        SharedDropDownList.SendKeyDown(e.KeyCode)

      Case Keys.Down, Keys.Up ' Up / Down

        e.Handled = True
        ' Alt+Up or Alt+Down toggles the list. With Ctrl also held, the key falls through to plain
        ' arrow handling.
        If e.Alt AndAlso Not e.Control Then
          DroppedDown = Not DroppedDown
          Exit Sub
        End If

        ' A plain arrow press while the list is closed only opens it and moves nothing.
        If Not DroppedDown Then
          DroppedDown = True
          Exit Sub
        End If

        SharedDropDownList.SendKeyDown(e.KeyCode)
        m_SendUpDownKey = True

      Case Keys.F4
        ' F4 toggles only with no modifier, so combinations such as Alt+F4 pass through unhandled.
        If e.Modifiers <> 0 Then Exit Sub
        e.Handled = True
        DroppedDown = Not DroppedDown

    End Select

  End Sub

  ' キーボード Up・Down キーが離されたとき

  ''' <summary>
  ''' Keys が入力されたアイテムを含むコントロールにフォーカスがあるときに発生します。
  ''' </summary>
  ''' <param name="e"></param>
  Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
    MyBase.OnKeyUp(e)

    ' イベントが処理されたなら、これ以上何もしない
    If e.Handled Then Exit Sub

    Select Case e.KeyCode
      Case Keys.Prior, Keys.Next   ' Page Up / Page Down

        e.Handled = True
        If Not DroppedDown Then Exit Sub
        SharedDropDownList.SendKeyUp(e.KeyCode)

      Case Keys.Down, Keys.Up ' Up / Down

        e.Handled = True
        ' Alt without Ctrl matches the toggle in OnKeyDown, which forwarded nothing, so no key-up
        ' is forwarded either.
        If e.Alt AndAlso Not e.Control Then Exit Sub
        If Not m_SendUpDownKey Then Exit Sub

        m_SendUpDownKey = False
        SharedDropDownList.SendKeyUp(e.KeyCode)

      Case Keys.F4
        ' The F4 key-up is swallowed only for the unmodified press that OnKeyDown acted on.
        If e.Modifiers <> 0 Then Exit Sub
        e.Handled = True
    End Select
  End Sub

  ' キーボード キーが押され、離されたとき

  Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
    MyBase.OnKeyPress(e)

    ' イベントが処理されたなら、これ以上何もしない
    If e.Handled Then Exit Sub

    ' キーが押されたら「ドロップダウンリストボックス」を表示にする
    ' (すでに表示中であれば何もしない)
    Select Case e.KeyChar
      Case ChrW(13)   ' CR
        e.Handled = True
        ' テキストの内容を全選択表示し、編集モードにする
        SelectAll()
        ' ドロップダウンリストボックスを非表示にする
        DroppedDown = False

      Case ChrW(27)   ' ESC
        e.Handled = True
        ' ドロップダウンリストボックスを非表示にする
        DroppedDown = False

      ' コントロールキー(矢印キー、Home、End、PageDown、PageUp、
      ' バックスペース、Delete 等)が押されたときは何もしない
      Case ChrW(1) To ChrW(12), ChrW(14) To ChrW(26), ChrW(28) To ChrW(31)

      ' その他の文字が押されたなら、ドロップダウン表示にする
      ' (すでに表示中であれば何もしない)
      Case Else
        ' Any other character, including printable ones, ChrW(0) and ChrW(127), opens the list.
        ' e.Handled stays False, so the TextBox still inserts the character.
        If Not DroppedDown Then
          ' ドロップダウンリストボックスを表示にする
          DroppedDown = True
        End If
    End Select
  End Sub

  ' 選択インデックスの設定

  ''' <summary>選択インデックスを設定します。</summary>
  ''' <param name="index">対象の選択インデックス。</param>
  ''' <param name="newCodeModified">新しいコード変更済み状態。</param>
  Private Sub SetIndex(index As Integer, newCodeModified As Boolean) Implements INLCodeBoxCore.SetIndex
    ' Captured before the change so TextChanged can be raised once at the end, and only if the
    ' text really changed. The wrapper calls below suppress the normal TextChanged.
    Dim oldtext As String = Text

    ' Stored before the text change. The wrapper passes False for marking the code modified, so
    ' this value survives OnTextChanged.
    m_CodeModified = newCodeModified
    ' A negative index empties the text. Because an empty string prefix-matches row 0 of a
    ' non-empty view, OnTextChanged may first set SelectedIndex to 0 and raise its event; the
    ' check below then restores the given index.
    If index < 0 Then
      SetTextWrapper("", False, True, False)
    Else
      ' The wrapper allows index events, so OnTextChanged's prefix match can raise them before the
      ' checks below force both indexes to the requested row. With codes A10, B, A1 at rows 0 to
      ' 2, SetIndex(2) sets the text A1 and prefix matching picks row 0 and raises
      ' SelectedIndexChanged. The check below then sets row 2 and raises it again, while
      ' FitCodeIndex is already 2.
      SetTextWrapper(GetCodeString(index), False, True, False)
      ' Selecting the whole code lets the next typed character replace it.
      SelectAll()
    End If

    If index <> m_SelectedIndex Then
      m_SelectedIndex = index
      OnSelectedIndexChanged(EventArgs.Empty)
    End If
    If index <> m_FitCodeIndex Then
      m_FitCodeIndex = index
      OnFitCodeIndexChanged(EventArgs.Empty)
    End If
    ' The shared list is updated only while this box owns it.
    If HasDropDownList Then SharedDropDownList.SetSelectedIndexWithNoChangeEvent(index)

    ' テキストが変わったと認識させるイベントを発生させる
    If oldtext <> Text Then MyBase.OnTextChanged(EventArgs.Empty)
  End Sub

  ' テキストのマッチングコードを探します

  ''' <summary>テキストのマッチングコードインデックスを取得します。</summary>
  ''' <param name="code_p">対象のコード文字列。</param>
  ''' <param name="fnIdxOf">コードインデックスを探索する関数。</param>
  ''' <returns>対象のコードインデックス。</returns>
  Private Function GetIndexFromCode(code_p As String,
                                    fnIdxOf As Func(Of DataView, Integer, String, Integer)) _
                                    As Integer

    ' With no view there is nothing to match, so both the prefix and the exact search yield -1.
    If DataView Is Nothing Then Return -1

    '-- マッチングコードのインデックス番号を取得する
    Dim tmp_index = fnIdxOf(DataView, CodeMemberNdxAdj, code_p)
    ' Any negative result from the search function is normalized to -1.
    If tmp_index >= 0 Then
      Return tmp_index
    Else
      Return -1
    End If
  End Function

  ' 選択・一致インデックスの設定

  ''' <summary>テキストから選択・一致インデックスを設定します。</summary>
  ''' <param name="text_p"></param>
  ''' <param name="raiseEvent_p"></param>
  Private Sub SetIndexFromText(text_p As String, raiseEvent_p As Boolean)
    ' Both searches scan the code column from the top of the view. With codes 10 and 1 and the
    ' text 1, SelectedIndex becomes 0 by prefix and FitCodeIndex becomes 1 by equality.
    Dim index = GetIndexFromCode(text_p, AddressOf Extension_NLCodeBox.IndexOfStartsWithText)
    Dim fitIndex = GetIndexFromCode(text_p, AddressOf Extension_NLCodeBox.IndexOfEqualText)

    If index <> m_SelectedIndex Then
      m_SelectedIndex = index
      ' The stored indexes always follow the text; raiseEvent_p decides only whether listeners are
      ' told.
      If raiseEvent_p Then OnSelectedIndexChanged(EventArgs.Empty)
    End If
    If fitIndex <> m_FitCodeIndex Then
      m_FitCodeIndex = fitIndex
      If raiseEvent_p Then OnFitCodeIndexChanged(EventArgs.Empty)
    End If
    If HasDropDownList Then SharedDropDownList.SetSelectedIndexWithNoChangeEvent(index)
  End Sub

  ' 専用の(イベント発生、コード変更済み状態変更フラグ設定の)テキスト設定

  ''' <summary>テキスト設定のラッパー処理です。</summary>
  ''' <param name="text_p">テキスト。</param>
  ''' <param name="raiseTextChanged">TextChanged イベントを上げるか否か。</param>
  ''' <param name="raiseIndexChanged">SelectedIndexChanged イベントを上げるか否か。</param>
  ''' <param name="setModifiedFromTextChanged">テキスト変更後にコード変更済み状態にするか否か。</param>
  ''' <remarks>
  ''' TextChanged イベントハンドラ内にて、変更済フラグと一致コードインデックスを設定する。
  ''' </remarks>
  Protected Sub SetTextWrapper(text_p As String,
                               raiseTextChanged As Boolean,
                               raiseIndexChanged As Boolean,
                               setModifiedFromTextChanged As Boolean)
    ' These flags steer the OnTextChanged pass triggered by setting the base Text. Finally resets
    ' all three to True even if a handler throws, so text changes made outside this wrapper, such
    ' as typing, raise events and mark the code modified.
    m_RaiseTextChanged = raiseTextChanged
    m_RaiseIndexChanged = raiseIndexChanged
    m_SetCodeModifiedFromTextChanged = setModifiedFromTextChanged
    Try
      ' If the new text equals the current text, TextBox raises no TextChanged, so neither
      ' matching nor any event happens.
      MyBase.Text = text_p
    Finally
      m_RaiseTextChanged = True
      m_RaiseIndexChanged = True
      m_SetCodeModifiedFromTextChanged = True
    End Try
  End Sub

  ' テキストが変更されたとき

  ''' <summary>コントロールの Text の値が変更されたときに発生します。</summary>
  ''' <param name="e"></param>
  Protected Overrides Sub OnTextChanged(e As EventArgs)
    ' In the designer the text change causes no matching, no modified flag and no TextChanged
    ' event.
    If DesignMode Then Exit Sub

    If m_SetCodeModifiedFromTextChanged Then
      m_CodeModified = True
    End If

    ' Index events follow the raiseIndexChanged flag of SetTextWrapper; Clear and InitializeCode
    ' change the text without them.
    SetIndexFromText(Text, m_RaiseIndexChanged)

    ' テキストが初期化される前に必要なイベントを呼び出すことで
    ' 例外などの原因が発生する事を回避する
    If m_RaiseTextChanged Then MyBase.OnTextChanged(e)
  End Sub

  ' コード・テキスト取得

  ''' <summary>指定された行のコードを取得します。</summary>
  ''' <param name="item">対象の行。</param>
  ''' <returns>コード文字列。</returns>
  Public Function GetCodeString(item As DataRowView) As String Implements INLCodeBoxCore.GetCodeString
    ' The code is read at CodeMemberNdxAdj, so an unset or unknown CodeMember reads column 0.
    ' Concatenating with an empty string turns DBNull into an empty string.
    If item Is Nothing Then Return Nothing

    Return (item(CodeMemberNdxAdj) & "").ToString
  End Function

  ''' <summary>指定された行のコードを取得します。</summary>
  ''' <param name="rowIndex">対象の行インデックス。</param>
  ''' <returns>コード文字列。</returns>
  Public Function GetCodeString(rowIndex As Integer) As String
    ' Negative row numbers and a missing view yield Nothing. Other row numbers go straight to
    ' DataView.Item.
    If rowIndex < 0 OrElse DataView Is Nothing Then Return Nothing

    Return GetCodeString(DataView.Item(rowIndex))
  End Function

  ''' <summary>指定された行のテキストを取得します。</summary>
  ''' <param name="item">対象の行。</param>
  ''' <returns>テキスト文字列。</returns>
  Public Function GetTextString(item As DataRowView) As String
    ' Unlike the code lookup, this also needs a view. An unset or unknown TextMember reads column
    ' 0, the same column an unset CodeMember reads.
    If item Is Nothing OrElse DataView Is Nothing Then Return Nothing

    Return (item(TextMemberNdxAdj) & "").ToString
  End Function

  ''' <summary>
  ''' Row-number form of the text lookup, with the same Nothing results as GetCodeString(Integer).
  ''' </summary>
  Public Function GetTextString(rowIndex As Integer) As String
    If rowIndex < 0 OrElse DataView Is Nothing Then Return Nothing

    Return GetTextString(DataView.Item(rowIndex))
  End Function

  ' ドロップダウン部分の横幅

  ''' <summary>ドロップダウン部分の横幅を取得します。</summary>
  ''' <returns>ピクセル単位の横幅。</returns>
  ''' <remarks>プロパティで 0 幅を指定している場合は現在のコントロールの横幅。</remarks>
  Public Overridable Function GetDropDownListWidth() As Integer Implements INLCodeBoxCore.GetDropDownListWidth

    ' Zero, the default, means the list is as wide as this control; the setter rejects negatives.
    If DropDownWidth <= 0 Then Return Width

    Return DropDownWidth
  End Function

  ''' <summary>
  ''' Forwards to the shared list only while this box owns it. Ownership implies the backing field
  ''' is already set.
  ''' </summary>
  Public Sub RefsizehDropDownWidth() Implements INLCodeBoxCore.RefsizehDropDownWidth
    If HasDropDownList Then s_SharedDropDownList.RefsizehDropDownWidth()
  End Sub

  ' ペースト時

  Protected Overrides Sub OnPasteText(e As PasteTextEventArgs)
    '-- ペースト対象文字列に表示可能文字外が含まれているならペーストしない
    If Regex.IsMatch(e.Text, "[^\x20-\x7E]") Then
      ' Any character outside the printable ASCII range from space to tilde, such as a tab, a line
      ' break or a full-width character, marks the paste handled before the base call runs.
      e.Handled = True
    End If

    MyBase.OnPasteText(e)
  End Sub

  ' イベント通知

  ''' <summary>
  ''' <see cref="E:SelectedIndexChanged" /> イベントを発生させます。
  ''' </summary>
  ''' <param name="e">イベント データを格納している <see cref="T:System.EventArgs" />。</param>
  Protected Overridable Sub OnSelectedIndexChanged(e As EventArgs)
    RaiseEvent SelectedIndexChanged(Me, e)
  End Sub

  Protected Overridable Sub OnFitCodeIndexChanged(e As EventArgs)
    RaiseEvent FitCodeIndexChanged(Me, e)
  End Sub

  ''' <summary>ドロップダウン部分が表示されたときに発生します。</summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  Public Overridable Sub OnDropDown(sender As Object, e As EventArgs) Implements INLCodeBoxCore.OnDropDown
    RaiseEvent DropDown(Me, e)
  End Sub

  ''' <summary>ドロップダウン部分が閉じたときに発生します。</summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  Public Overridable Sub OnDropDownClosed(sender As Object, e As EventArgs) Implements INLCodeBoxCore.OnDropDownClosed
    RaiseEvent DropDownClosed(Me, e)
  End Sub

  ''' <summary>DropDownList のセルを描画する必要があるときに発生します。</summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  <DebuggerStepThrough()>
  Public Overridable Sub OnDrawListCell(sender As Object, e As DrawListCellEventArgs) Implements INLCodeBoxCore.OnDrawListCell
    RaiseEvent DrawListCell(Me, e)
  End Sub

  ' DropDownList の共有インスタンス

  <Browsable(False), [ReadOnly](True)>
  Public Shared ReadOnly Property SharedDropDownList As NLCodeListBox
    Get
      ' Created on first use and then shared by all NLCodeBox instances, so only one box can own
      ' and show it at a time.
      If s_SharedDropDownList Is Nothing Then s_SharedDropDownList = New NLCodeListBox

      Return s_SharedDropDownList
    End Get
  End Property

  ''' <summary>
  ''' Reading checks the backing field, so asking for visibility never creates the list. Any
  ''' assignment, True or False, hides the list if it exists.
  ''' </summary>
  <Browsable(False), [ReadOnly](True)>
  Public Shared Property SharedDropDownListVisible As Boolean
    Get
      Return If(s_SharedDropDownList IsNot Nothing,
                s_SharedDropDownList.Visible, False)
    End Get
    Set(value As Boolean)
      ' 表示中なら一旦隠す
      If s_SharedDropDownList IsNot Nothing Then s_SharedDropDownList.HideList()
    End Set
  End Property

  ''' <summary>ドロップダウンリストの所有者かを示す。</summary>
  ''' <returns>
  ''' 自身がドロップダウンリストの所有者ならば true、さもなくば false。</returns>
  <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
  Private Property HasDropDownList As Boolean
    Get
      ' Ownership means only that the shared list's TargetCodeBox is this box; in design mode it
      ' is never reported.
      Return (Not DesignMode AndAlso s_SharedDropDownList IsNot Nothing AndAlso
              s_SharedDropDownList.TargetCodeBox Is Me)
    End Get
    Set(value As Boolean)
      ' Returning early when unchanged means setting False on a non-owner cannot clear another
      ' box's ownership.
      If DesignMode OrElse value = HasDropDownList Then Exit Property

      If value Then
        SharedDropDownList.TargetCodeBox = Me
      Else
        '-- ドロップダウンリストを所有しないなら閉じるべき
        DroppedDown = False
        ' The list is closed before ownership is dropped, because DroppedDown acts only while
        ' HasDropDownList is still True.
        SharedDropDownList.TargetCodeBox = Nothing
      End If
    End Set
  End Property

  ''' <summary>ドロップダウンリストの親コントロールを取得します。</summary>
  ''' <returns>現在のドロップダウンリスト表示用の親コントーロル。</returns>
  <Browsable(False), [ReadOnly](True)>
  Private ReadOnly Property DropDownViewControl As Control Implements INLCodeBoxCore.DropDownViewControl
    Get
      ' Returns the parent when it is an NLCodeTextBox, and otherwise this box itself.
      Dim tmp_ctrl As Control = TryCast(Parent, NLCodeTextBox)
      If tmp_ctrl Is Nothing Then tmp_ctrl = Me
      Return tmp_ctrl
    End Get
  End Property

  ' DropDownList の表示状態

  ''' <summary>ドロップダウンリストの表示状態を示す。</summary>
  ''' <value>新しい表示状態フラグ。</value>
  ''' <returns>現在のドロップダウンリストの表示状態。</returns>
  <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
  Public Property DroppedDown As Boolean
    Get
      ' A box that does not own the shared list reports closed, even while another box has the
      ' list open.
      Return If(HasDropDownList, SharedDropDownList.Visible, False)
    End Get
    Set(value As Boolean)
      ' デザイン中はドロップダウンリストを出さない
      If DesignMode Then Exit Property
      ' Opening requires CanDropDown and takes ownership from any other box. The current
      ' SelectedIndex is pushed to the list before it pops up, and nothing is redone if the list
      ' is already visible.
      If value Then
        If CanDropDown Then
          HasDropDownList = True
          If Not SharedDropDownList.Visible Then
            SharedDropDownList.SetSelectedIndexWithNoChangeEvent(m_SelectedIndex)
            SharedDropDownList.PopupWithTarget()
            SharedDropDownList.AdjustTopIndex()
          End If
        End If
        Exit Property
      End If
      ' Closing touches the list only when this box owns it, so one box cannot hide another box's
      ' list.
      If HasDropDownList AndAlso SharedDropDownList.Visible Then
        SharedDropDownList.HideList()
      End If
    End Set
  End Property

  ''' <summary>
  ''' Read on Enter; when True, focusing the box opens the list.
  ''' </summary>
  <Browsable(True), Category("Custom"),
   Description("フォーカスを取得したときの自動ドロップダウンの有無を示します。"),
   DefaultValue(False)>
  Public Property AutoDropDown() As Boolean Implements INLCodeBoxCore.AutoDropDown

  ''' <summary>DropDownList に表示する項目の最大数を取得・設定します。</summary>
  ''' <value>新しい項目の最大数。</value>
  ''' <returns>現在の項目の最大数。</returns>
  ''' <exception cref="ArgumentOutOfRangeException">
  ''' set ブロック：項目の最大数が有効範囲(1～100)を超えています。</exception>
  <Browsable(True), Category("Behavior"),
   Description("DropDownList に表示する項目の最大数を示します。"),
   DefaultValue(DEFAULT_MAX_DROPDOWN_ITEMS)>
  Public Property MaxDropDownItems As Integer
    Get
      Return m_MaxDropDownItems
    End Get
    Set(value As Integer)
      ' An unchanged value returns before validation. Otherwise the value must be 1 to 100
      ' inclusive, so 0 or 101 throws.
      If value = m_MaxDropDownItems Then Exit Property

      If value < 1 OrElse value > 100 Then
        Dim p = "MaxDropDownItems"
        ' In the message, {0} is the property name, {1} the rejected value, and {2} and {3} the
        ' bounds.
        Dim message = String.Format("'{1}' の値は '{0}' に対して有効ではありません。" +
                                    " '{0}' は '{2}' と '{3}' の間でなければなりません。",
                                    p, value, 1, 100)
        Throw New ArgumentOutOfRangeException(p, message)
      End If

      m_MaxDropDownItems = value
    End Set
  End Property


  ''' <summary>DropDownList の表示幅を取得・設定します。</summary>
  ''' <value>新しい表示幅。</value>
  ''' <returns>現在の表示幅。</returns>
  ''' <exception cref="ArgumentException">set ブロック：表示幅は0以上の値にする必要があります。</exception>
  <Browsable(True), Category("Behavior"),
    Description("ピクセル単位で表す、DropDownList の幅を示します。"),
    DefaultValue(0)>
  Public Property DropDownWidth As Integer
    Get
      Return m_DropDownWidth
    End Get
    Set(value As Integer)
      If value = m_DropDownWidth Then Exit Property

      ' Zero is allowed and means use the control width, as GetDropDownListWidth shows; only
      ' negatives throw.
      If value < 0 Then
        Throw New ArgumentException(String.Format("値 '{1}' は {0} に対して有効ではありません。",
                                                  "DropDownWidth", value), "DropDownWidth")
      End If

      m_DropDownWidth = value
    End Set
  End Property

  ''' <summary>ドロップダウンは可能な状態かを示す。</summary>
  ''' <returns>自身に設定されている現在の状態設定情報を元に判断するドロップダウンの可能状態。</returns>
  <Browsable(False), [ReadOnly](True)>
  Protected ReadOnly Property CanDropDown As Boolean
    Get
      ' A hidden, disabled or read-only box cannot open the list.
      Return Visible AndAlso Enabled AndAlso Not [ReadOnly]
    End Get
  End Property

  ' コードデータビュー

  ''' <summary>コードデータビューを取得、設定します。</summary>
  ''' <value>新しいコードデータビュー。</value>
  ''' <returns>現在のデータビュー。</returns>
  <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
  Public Property DataView As DataView
    Get
      Return m_DataView
    End Get
    Set(value As DataView)
      ' 設定内容に変更がないなら何もする必要なし
      If Not (((value IsNot Nothing) Xor (m_DataView IsNot Nothing)) OrElse
              value IsNot m_DataView) Then Exit Property

      ' 選択インデックスと一致インデックスをリセットしておく
      m_SelectedIndex = -1
      ' Reached only when the new view is a different reference; assigning the same view, or
      ' Nothing twice, does nothing. Both indexes reset to -1 without events or rematching the
      ' current text, then the member column positions are recomputed for the new table.
      m_FitCodeIndex = -1

      m_DataView = value

      RefreshCodeMemberNdx()
      RefreshTextMemberNdx()
    End Set
  End Property

  ' データビューのコード列名

  ''' <summary>コードの値を取得するプロパティ名を示す。</summary>
  ''' <returns>コードの値を取得するプロパティ名。</returns>
  ''' <remarks>データ ビューに存在するプロパティ名である必要がある。</remarks>
  <Browsable(True), Category("Data")>
  <Description("コードの値として使用するプロパティを示します。"), DefaultValue("")>
  Public Property CodeMember As String
    Get
      Return m_CodeMember
    End Get
    Set(value As String)
      ' Nothing is stored as an empty string, which RefreshCodeMemberNdx treats as unset.
      m_CodeMember = If(value Is Nothing, "", value)
      RefreshCodeMemberNdx()
    End Set
  End Property

  ''' <summary>コード値取得プロパティインデックス番号をセットする。</summary>
  Private Sub RefreshCodeMemberNdx()
    If DataView IsNot Nothing AndAlso Not String.IsNullOrEmpty(CodeMember) Then
      ' IndexOf returns -1 for a name missing from the table, and CodeMemberNdxAdj treats that
      ' like unset.
      m_CodeMemberNdx = DataView.Table.Columns.IndexOf(CodeMember)
    Else
      m_CodeMemberNdx = MEMBER_NDX_UNDEFINED
    End If
  End Sub

  ''' <summary>Nothing 対策済みのコード値取得プロパティインデックス番号を取得する。</summary>
  ''' <returns>コード値取得プロパティインデックス番号。</returns>
  <Browsable(False), [ReadOnly](True)>
  Private ReadOnly Property CodeMemberNdxAdj As Integer Implements INLCodeBoxCore.CodeMemberNdxAdj
    Get
      ' Both -1 (name not found) and MEMBER_NDX_UNDEFINED become column 0, so lookups never use a
      ' negative index. A CodeMember absent from the table reads column 0.
      Return If(m_CodeMemberNdx < 0, 0, m_CodeMemberNdx)
    End Get
  End Property


  ''' <summary>表示名の値を取得するプロパティ名を示す。</summary>
  ''' <returns>表示名の値を取得するプロパティ名。</returns>
  ''' <remarks>データ ビューに存在するプロパティ名である必要がある。</remarks>
  <Browsable(True), Category("Data")>
  <Description("テキストの値として使用するプロパティを示します。"), DefaultValue("")>
  Public Property TextMember As String
    Get
      Return m_TextMember
    End Get
    Set(value As String)
      ' Nothing is stored as an empty string and the column position is recomputed at once.
      m_TextMember = If(value Is Nothing, "", value)
      RefreshTextMemberNdx()
    End Set
  End Property

  ''' <summary>表示名取得プロパティインデックス番号をセットする。</summary>
  Private Sub RefreshTextMemberNdx()
    If DataView IsNot Nothing AndAlso Not String.IsNullOrEmpty(TextMember) Then
      ' A name missing from the table gives -1, later treated as column 0.
      m_TextMemberNdx = DataView.Table.Columns.IndexOf(TextMember)
    Else
      m_TextMemberNdx = MEMBER_NDX_UNDEFINED
    End If
  End Sub

  ''' <summary>Nothing 対策済みの表示名取得プロパティインデックス番号を取得する。</summary>
  ''' <returns>表示名取得プロパティインデックス番号。</returns>
  <Browsable(False), [ReadOnly](True)>
  Private ReadOnly Property TextMemberNdxAdj As Integer Implements INLCodeBoxCore.TextMemberNdxAdj
    Get
      ' Negative positions fall back to column 0, as for the code column.
      Return If(m_TextMemberNdx < 0, 0, m_TextMemberNdx)
    End Get
  End Property

  ' 選択インデックス

  ''' <summary>選択インデックスを取得、設定します。</summary>
  ''' <value>新しい選択インデックス。</value>
  ''' <returns>現在の選択インデックス。</returns>
  <Browsable(False),
   DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
  Public Property SelectedIndex As Integer
    Get
      Return m_SelectedIndex
    End Get
    Set(value As Integer)
      ' Assigning by index clears CodeModified and rewrites the text to that row's code; see
      ' SetIndex.
      SetIndex(value, False)
    End Set
  End Property

  ' テキスト

  ''' <summary>表示テキストを取得、設定します。</summary>
  ''' <value>新しい表示テキスト。</value>
  ''' <returns>現在の表示テキスト。</returns>
  <Browsable(False),
   DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
  Public Overrides Property Text As String
    Get
      Return MyBase.Text
    End Get
    Set(value As String)
      ' Setting the text in code raises TextChanged and index events but leaves CodeModified as it
      ' was.
      SetTextWrapper(value, True, True, False)
    End Set
  End Property

  ' 一致コードインデックス

  ''' <summary>表示テキストに一致するコードインデックスを取得します。</summary>
  ''' <returns>対象の一致コードインデックス。</returns>
  <Browsable(False), [ReadOnly](True)>
  Public ReadOnly Property FitCodeIndex As Integer Implements INLCodeBoxCore.FitCodeIndex
    Get
      Return m_FitCodeIndex
    End Get
  End Property

  ' 描画モード

  ''' <summary>独自の描画を行うかのフラグを取得します。</summary>
  ''' <value>独自描画フラグの値</value>
  ''' <returns>独自描画フラグ</returns>
  <Browsable(True), Category("Custom"),
   Description("独自の描画を行うかのフラグを示します。"),
   DefaultValue(False)>
  Public Property CustomDraw As Boolean
    Get
      Return m_CustomDraw
    End Get
    Set(value As Boolean)
      If value = m_CustomDraw Then Exit Property

      m_CustomDraw = value

      ' Only the owning box pushes the new flag to the shared list.
      If HasDropDownList Then SharedDropDownList.CustomDraw = value
    End Set
  End Property

  ''' <summary>
  ''' Set to Silver by the constructor to match the DefaultValue attribute; this class only stores
  ''' it.
  ''' </summary>
  Private _GridColor As Color

  <Browsable(True), Category("Appearance"), Description("ドロップダウンリストのコードテキスト間の線の色です。")>
  <DefaultValue(GetType(Color), "Silver")>
  Public Property GridColor() As Color
    Get
      Return _GridColor
    End Get
    Set(value As Color)
      _GridColor = value
    End Set
  End Property

  ' コード変更済み状態

  <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
  Private Property CodeModified As Boolean Implements INLCodeBoxCore.CodeModified
    Get
      ' Becomes True when the text changes while m_SetCodeModifiedFromTextChanged is set, as when
      ' typing. It is cleared by Enter, Clear, InitializeCode and assigning SelectedIndex.
      Return m_CodeModified
    End Get
    Set(value As Boolean)
      m_CodeModified = value
    End Set
  End Property

  ' コード用矩形

  ''' <summary>コード表示要素全体の用の矩形を取得します。</summary>
  ''' <returns>コード表示要素全体の用の矩形。</returns>
  <Browsable(False), [ReadOnly](True)>
  Private ReadOnly Property CodeClientRect As Rectangle Implements INLCodeBoxDuo.CodeClientRect
    Get
      ' The whole control bounds serve as the code area, and the code and text parts both use the
      ' box's own colors.
      Return Bounds
    End Get
  End Property

  ' コード用色

  ''' <summary>コード表示要素全体の背景色を取得します。</summary>
  ''' <returns>コード表示要素全体の背景色。</returns>
  <Browsable(False), [ReadOnly](True)>
  Private ReadOnly Property CodeBackColor As Color Implements INLCodeBoxDuo.CodeBackColor
    Get
      Return BackColor
    End Get
  End Property

  ''' <summary>コード表示要素全体の文字色を取得します。</summary>
  ''' <returns>コード表示要素全体の文字色。</returns>
  <Browsable(False), [ReadOnly](True)>
  Private ReadOnly Property CodeForeColor As Color Implements INLCodeBoxDuo.CodeForeColor
    Get
      Return ForeColor
    End Get
  End Property

  ' テキスト用色

  ''' <summary>テキスト表示要素全体の背景色を取得します。</summary>
  ''' <returns>テキスト表示要素全体の背景色。</returns>
  <Browsable(False), [ReadOnly](True)>
  Private ReadOnly Property TextBackColor As Color Implements INLCodeBoxDuo.TextBackColor
    Get
      Return BackColor
    End Get
  End Property

  ''' <summary>テキスト表示要素全体の文字色を取得します。</summary>
  ''' <returns>テキスト表示要素全体の文字色。</returns>
  <Browsable(False), [ReadOnly](True)>
  Private ReadOnly Property TextForeColor As Color Implements INLCodeBoxDuo.TextForeColor
    Get
      Return ForeColor
    End Get
  End Property

  ' 継承の隠蔽

  ' 境界線のスタイル

  <DefaultValue(GetType(BorderStyle), "FixedSingle")>
  Public Shadows Property BorderStyle As BorderStyle
    Get
      Return MyBase.BorderStyle
    End Get
    Set(value As BorderStyle)
      MyBase.BorderStyle = value
    End Set
  End Property

  ' IME モード

  <Browsable(False), DefaultValue(GetType(ImeMode), "Disable"),
   EditorBrowsable(EditorBrowsableState.Never),
   DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
  Public Shadows Property ImeMode As ImeMode
    Get
      Return MyBase.ImeMode
    End Get
    Set(value As ImeMode)
      MyBase.ImeMode = value
    End Set
  End Property

  ' 許容文字数

  ''' <summary>許容文字数を取得・設定します。</summary>
  ''' <value>新しい許容文字数。</value>
  ''' <returns>現在の許容文字数。</returns>
  ''' <remarks>1～10 の値を設定できます。</remarks>
  ''' <exception cref="ArgumentOutOfRangeException">1～10 の範囲内ではない値を設定した場合。</exception>
  <DefaultValue(DEFAULT_MAX_LENGTH)>
  Public Shadows Property MaxLength As Integer
    Get
      Return MyBase.MaxLength
    End Get
    Set(value As Integer)
      ' Values from 1 to 10 characters are accepted; anything else throws before the base TextBox
      ' sees it.
      If value < 1 OrElse value > 10 Then Throw New ArgumentOutOfRangeException("MaxLength は1～10までの値のみ使用可能です")

      MyBase.MaxLength = value
    End Set
  End Property

  ' 複数行かを示すプロパティ

  ''' <summary>コントロールで複数の行の表示が可能かを取得・設定します。</summary>
  ''' <value>複数行にするなら true。</value>
  ''' <returns>コントールは複数行表示が可能なら true、単一行なら false。</returns>
  <Browsable(False), EditorBrowsable(EditorBrowsableState.Never),
   DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
  Public Shadows Property Multiline As Boolean
    Get
      ' Reads the base value, but assignments are ignored.
      Return MyBase.Multiline
    End Get
    Set(value As Boolean)
      ' 何もしない
    End Set
  End Property

  ''' <summary>
  ''' Always returns Nothing and ignores assignments, hiding the base Lines from the designer and
  ''' the editor.
  ''' </summary>
  <Browsable(False), EditorBrowsable(EditorBrowsableState.Never),
   DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
  Public Shadows Property Lines As String()
    Get
      Return Nothing
    End Get
    Set(value As String())
      ' 何もしない
    End Set
  End Property


End Class
