Imports System.ComponentModel

''' <summary>
''' 拡張テキストボックスの基本クラスです。貼り付けの差し替えと、状態に応じた表示色を扱います。
''' </summary>
<ToolboxItem(False)>
Public Class TextBoxExBase
    Inherits TextBox

    ''' <summary>
    ''' WM_PASTE also arrives from the context menu's Paste and from paste messages sent to the box,
    ''' so these go through PasteText too.
    ''' </summary>
    Private Const WM_PASTE As Integer = &H302

    ''' <summary>通常の背景色・文字色。表示色は SetActiveColors で決まります。</summary>
    Private m_BackColor As Color
    ''' <summary>
    ''' These hold the normal colors that the shadowed BackColor and ForeColor read and write. The
    ''' colors on screen are whatever SetActiveColors last put on MyBase.
    ''' </summary>
    Private m_ForeColor As Color

    ''' <summary>
    ''' The TextBox defaults at construction become the first normal colors.
    ''' </summary>
    Public Sub New()
        m_BackColor = MyBase.BackColor
        m_ForeColor = MyBase.ForeColor
    End Sub

#Region "■ 貼り付け"

    ''' <summary>
    ''' 貼り付ける文字列を確認します。Text を変えれば差し替え、Handled で貼り付けを取り消します。
    ''' </summary>
    Protected Overridable Sub OnPasteText(e As PasteTextEventArgs)
    End Sub

    ''' <summary>
    ''' A read-only box or a clipboard without text leaves the box unchanged. The text passes
    ''' through OnPasteText before it is inserted.
    ''' </summary>
    Private Sub PasteText()
        If [ReadOnly] OrElse Not Clipboard.ContainsText() Then Return

        Dim e As New PasteTextEventArgs(Clipboard.GetText())
        OnPasteText(e)
        If e.Handled OrElse e.Text Is Nothing Then Return

        ' 通常の貼り付けと同じく MaxLength に収まる分だけを貼り付ける
        Dim room As Integer = MaxLength - (TextLength - SelectionLength)
        ' Example: MaxLength 10, TextLength 8 with 3 selected gives room 5, so pasting "abcdefg"
        ' inserts "abcde". If the text is already over MaxLength, room is negative, Max makes it
        ' 0, and the selection is replaced with nothing.
        SelectedText = If(e.Text.Length > room, e.Text.Substring(0, Math.Max(room, 0)), e.Text)
    End Sub

    ''' <summary>
    ''' Ctrl+V and Shift+Insert are taken before the native edit handles them, so they go through
    ''' PasteText. Returning True stops any further handling of these keys.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If keyData = (Keys.Control Or Keys.V) OrElse keyData = (Keys.Shift Or Keys.Insert) Then
            PasteText()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' The message is consumed here, so the native paste never runs.
        If m.Msg = WM_PASTE Then
            PasteText()
            Return
        End If
        MyBase.WndProc(m)
    End Sub

#End Region

#Region "■ 表示色"

    ''' <summary>状態に応じた表示色を設定します。既定では通常の色を表示します。</summary>
    ''' <param name="isFocused">フォーカスを持つか。</param>
    Protected Overridable Sub RefreshColor(isFocused As Boolean)
        ' The default ignores isFocused and shows the normal colors. Derived classes pass
        ' non-Empty colors for their own states.
        SetActiveColors(Color.Empty, Color.Empty)
    End Sub

    ''' <summary>現在のフォーカス状態で表示色を設定し直します。</summary>
    Protected Sub RefreshColor()
        ' The current Focused value is used, so a change of normal color while the box has focus
        ' keeps any focus color a derived class applies.
        RefreshColor(Focused)
    End Sub

    ''' <summary>表示色を設定します。Color.Empty の色は通常の色になります。</summary>
    Protected Sub SetActiveColors(back As Color, fore As Color)
        ' Color.Empty picks the stored normal color, so a state can override just one of the two
        ' colors.
        MyBase.BackColor = If(back.IsEmpty, m_BackColor, back)
        MyBase.ForeColor = If(fore.IsEmpty, m_ForeColor, fore)
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' Colors are applied once the control is created, before any focus change.
        RefreshColor()
    End Sub

    Protected Overrides Sub OnGotFocus(e As EventArgs)
        MyBase.OnGotFocus(e)
        ' True is passed directly instead of reading Focused.
        RefreshColor(True)
    End Sub

    Protected Overrides Sub OnLostFocus(e As EventArgs)
        MyBase.OnLostFocus(e)
        RefreshColor(False)
    End Sub

    ''' <summary>通常の背景色です。</summary>
    Public Shadows Property BackColor As Color
        Get
            ' This returns the normal color, which may differ from the color now on screen.
            Return m_BackColor
        End Get
        Set(value As Color)
            ' The value is stored and then applied again through RefreshColor, so any state color
            ' a derived class sets stays on top.
            m_BackColor = value
            RefreshColor()
        End Set
    End Property

    ''' <summary>通常の文字色です。</summary>
    Public Shadows Property ForeColor As Color
        Get
            Return m_ForeColor
        End Get
        Set(value As Color)
            m_ForeColor = value
            RefreshColor()
        End Set
    End Property

#End Region

End Class

''' <summary>
''' 貼り付けイベント用パラメーター
''' </summary>
Public Class PasteTextEventArgs
    Inherits HandledEventArgs

    ''' <summary>
    ''' Handled comes from HandledEventArgs and starts as False.
    ''' </summary>
    Public Sub New(text As String)
        Me.Text = text
    End Sub

    ''' <summary>貼り付ける文字列</summary>
    Public Property Text As String

End Class
