Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles

''' <summary>
''' コード入力欄 (NLCodeBox) と、一致したコードのテキスト欄を並べたコントロールです。
''' FaceStyle が CodeTextButton なら右端にドロップダウンボタンを描画します。
''' </summary>
<ToolboxBitmap(GetType(TextBox)), Description("コード＋テキスト ボックス コントロール。")>
Public Class NLCodeTextBox
    Inherits UserControl
    Implements INLCodeBoxDuo

    Private Const DEFAULT_CODE_LENGTH As Integer = 1
    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_KEYUP As Integer = &H101
    Private Const WM_CHAR As Integer = &H102
    Private Const WM_LBUTTONDOWN As Integer = &H201

    Private Const TFF_TEXT As TextFormatFlags = TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix Or
                                                TextFormatFlags.SingleLine Or TextFormatFlags.NoPadding Or
                                                TextFormatFlags.VerticalCenter

#Region "■ イベント"

    <Browsable(True), Category("Custom"), Description("コードが変更されたときに発生します。")>
    Public Event CodeChanged As EventHandler

    <Browsable(True), Category("Behavior"), Description("選択インデックスが変更されたときに発生します。")>
    Public Event SelectedIndexChanged As EventHandler

    <Browsable(True), Category("Custom"), Description("一致コードインデックスが変更したときに発生します。")>
    Public Event FitCodeIndexChanged As EventHandler

    <Browsable(True), Category("Custom"), Description("DropDownList のセルを描画する必要があるときに発生します。")>
    Public Event DrawListCell As EventHandler(Of DrawListCellEventArgs)

#End Region

#Region "■ フィールド"

    Private WithEvents m_CodeBox As New NLCodeBox
    Private ReadOnly m_ToolTip As New ToolTip
    Private m_CodeLength As Integer = DEFAULT_CODE_LENGTH
    Private m_DropDownWidth As Integer = 0
    Private m_VerticalAlignment As VerticalAlignment = VerticalAlignment.Top
    Private m_FaceStyle As FaceStyle = FaceStyle.CodeTextButton
    Private m_ShowTextToolTips As Boolean = False
    ''' <summary>テキスト欄に表示する、一致コードのテキスト。</summary>
    Private m_TextString As String = ""
    Private m_WasDroppedDown As Boolean = False

#End Region

    Public Sub New()
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        MyBase.BackColor = SystemColors.Window
        MyBase.BorderStyle = BorderStyle.FixedSingle
        m_CodeBox.BorderStyle = BorderStyle.None
        m_CodeBox.MaxLength = DEFAULT_CODE_LENGTH
        Controls.Add(m_CodeBox)
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then m_ToolTip.Dispose()
        MyBase.Dispose(disposing)
    End Sub

#Region "■ 配置・描画"

    ''' <summary>コード欄の幅 (一覧のコード列と同じ、CodeLength 桁の "8" の幅 + 7)。</summary>
    Private Function GetCodeAreaWidth() As Integer
        Return TextRenderer.MeasureText(New String("8"c, m_CodeLength), Font, Size.Empty,
                                        TextFormatFlags.NoPrefix Or TextFormatFlags.SingleLine Or TextFormatFlags.NoPadding).Width + 7
    End Function

    Private Function GetButtonRect() As Rectangle
        If m_FaceStyle <> FaceStyle.CodeTextButton Then Return Rectangle.Empty
        Dim w As Integer = SystemInformation.VerticalScrollBarWidth
        Return New Rectangle(ClientSize.Width - w, 0, w, ClientSize.Height)
    End Function

    Protected Overrides Sub OnLayout(e As LayoutEventArgs)
        MyBase.OnLayout(e)
        Dim h As Integer = m_CodeBox.Height
        Dim y As Integer
        Select Case m_VerticalAlignment
            Case VerticalAlignment.Center : y = (ClientSize.Height - h) \ 2
            Case VerticalAlignment.Bottom : y = ClientSize.Height - h - 2
            Case Else : y = 2
        End Select
        m_CodeBox.SetBounds(3, y, Math.Max(GetCodeAreaWidth() - 4, 1), h)
    End Sub

    Protected Overrides Sub OnFontChanged(e As EventArgs)
        MyBase.OnFontChanged(e)
        PerformLayout()
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim rcCode As Rectangle = CodeClientRect
        Using br As New SolidBrush(CodeBackColor)
            e.Graphics.FillRectangle(br, rcCode)
        End Using
        Using pn As New Pen(m_CodeBox.GridColor)
            e.Graphics.DrawLine(pn, rcCode.Right, 0, rcCode.Right, ClientSize.Height - 1)
        End Using

        ' テキストはコード入力欄と同じ高さに揃える
        Dim rcButton As Rectangle = GetButtonRect()
        Dim rcText As New Rectangle(rcCode.Right + 4, m_CodeBox.Top, ClientSize.Width - rcCode.Right - 7 - rcButton.Width, m_CodeBox.Height)
        TextRenderer.DrawText(e.Graphics, m_TextString, Font, rcText, ForeColor, TFF_TEXT)

        If Not rcButton.IsEmpty Then
            ControlPaint.DrawComboButton(e.Graphics, rcButton, If(DroppedDown, ButtonState.Pushed, ButtonState.Normal))
        End If
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case m.Msg
            Case WM_LBUTTONDOWN
                ' クリックでフォーカスが移ってリストが閉じる前の表示状態を覚えておく
                m_WasDroppedDown = DroppedDown
            Case WM_KEYDOWN, WM_KEYUP, WM_CHAR
                ' 自身に送られたキー (DataGridView が編集開始時に転送するもの等) はコード入力欄へ渡す
                Dim msg As Message = Message.Create(m_CodeBox.Handle, m.Msg, m.WParam, m.LParam)
                m_CodeBox.WindowTarget.OnMessage(msg)
                m.Result = msg.Result
                Return
        End Select
        MyBase.WndProc(m)
    End Sub

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        If e.Button <> MouseButtons.Left Then Return
        m_CodeBox.Focus()
        If GetButtonRect().Contains(e.Location) Then DroppedDown = Not m_WasDroppedDown
    End Sub

    ''' <summary>一致コードのテキストを取得し直して再描画します。</summary>
    Private Sub RefreshTextString()
        m_TextString = If(m_CodeBox.GetTextString(m_CodeBox.FitCodeIndex), "")
        m_ToolTip.SetToolTip(Me, If(m_ShowTextToolTips, m_TextString, Nothing))
        Invalidate()
    End Sub

#End Region

#Region "■ コード入力欄のイベント"

    Private Sub m_CodeBox_TextChanged(sender As Object, e As EventArgs) Handles m_CodeBox.TextChanged
        RefreshTextString()
        OnCodeChanged(EventArgs.Empty)
    End Sub

    Private Sub m_CodeBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles m_CodeBox.SelectedIndexChanged
        RaiseEvent SelectedIndexChanged(Me, e)
    End Sub

    Private Sub m_CodeBox_FitCodeIndexChanged(sender As Object, e As EventArgs) Handles m_CodeBox.FitCodeIndexChanged
        RefreshTextString()
        RaiseEvent FitCodeIndexChanged(Me, e)
    End Sub

    Private Sub m_CodeBox_DrawListCell(sender As Object, e As DrawListCellEventArgs) Handles m_CodeBox.DrawListCell
        RaiseEvent DrawListCell(Me, e)
    End Sub

    Private Sub m_CodeBox_DropDownChanged(sender As Object, e As EventArgs) Handles m_CodeBox.DropDown, m_CodeBox.DropDownClosed
        Invalidate()
    End Sub

    ' キー操作はこのコントロールのものとして通知する (Handled は入力欄にも効く)

    Private Sub m_CodeBox_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles m_CodeBox.PreviewKeyDown
        OnPreviewKeyDown(e)
    End Sub

    Private Sub m_CodeBox_KeyDown(sender As Object, e As KeyEventArgs) Handles m_CodeBox.KeyDown
        OnKeyDown(e)
    End Sub

    Private Sub m_CodeBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles m_CodeBox.KeyPress
        OnKeyPress(e)
    End Sub

    Private Sub m_CodeBox_KeyUp(sender As Object, e As KeyEventArgs) Handles m_CodeBox.KeyUp
        OnKeyUp(e)
    End Sub

    ''' <summary>CodeChanged イベントを発生させます。</summary>
    Protected Overridable Sub OnCodeChanged(e As EventArgs)
        RaiseEvent CodeChanged(Me, e)
    End Sub

#End Region

#Region "■ 操作"

    ''' <summary>コードを初期化します (コード変更済み状態は解除)。</summary>
    Public Sub InitializeCode(code_p As String) Implements INLCodeBoxCore.InitializeCode
        DirectCast(m_CodeBox, INLCodeBoxCore).InitializeCode(code_p)
        RefreshTextString()
    End Sub

    ''' <summary>状態を初期化します。</summary>
    Public Sub Clear()
        m_CodeBox.Clear()
        RefreshTextString()
    End Sub

    Public Sub SelectAll()
        m_CodeBox.SelectAll()
    End Sub

    ''' <summary>ドロップダウン部分の横幅を取得します。DropDownWidth が 0 なら自身の幅。</summary>
    Public Overridable Function GetDropDownListWidth() As Integer Implements INLCodeBoxCore.GetDropDownListWidth
        If m_DropDownWidth <= 0 Then Return Width
        Return m_DropDownWidth
    End Function

#End Region

#Region "■ プロパティ"

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Code As String
        Get
            Return m_CodeBox.Text
        End Get
        Set(value As String)
            m_CodeBox.Text = value
        End Set
    End Property

    ''' <summary>コードの文字数 (1～10)。</summary>
    <Browsable(True), Category("Behavior"), Description("コードの文字数を示します。"), DefaultValue(DEFAULT_CODE_LENGTH)>
    Public Property CodeLength As Integer
        Get
            Return m_CodeLength
        End Get
        Set(value As Integer)
            m_CodeBox.MaxLength = value
            m_CodeLength = value
            PerformLayout()
            Invalidate()
        End Set
    End Property

    <Browsable(True), Category("Data"), Description("コードの値として使用するプロパティを示します。")>
    Public Property CodeMember As String
        Get
            Return m_CodeBox.CodeMember
        End Get
        Set(value As String)
            m_CodeBox.CodeMember = value
            RefreshTextString()
        End Set
    End Property

    <Browsable(True), Category("Data"), Description("テキストの値として使用するプロパティを示します。")>
    Public Property TextMember As String
        Get
            Return m_CodeBox.TextMember
        End Get
        Set(value As String)
            m_CodeBox.TextMember = value
            RefreshTextString()
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property DataView As DataView
        Get
            Return m_CodeBox.DataView
        End Get
        Set(value As DataView)
            m_CodeBox.DataView = value
            RefreshTextString()
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property SelectedIndex As Integer
        Get
            Return m_CodeBox.SelectedIndex
        End Get
        Set(value As Integer)
            m_CodeBox.SelectedIndex = value
        End Set
    End Property

    ''' <summary>ユーザーがコードを変更したかを示します。</summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Modified As Boolean
        Get
            Return DirectCast(m_CodeBox, INLCodeBoxCore).CodeModified
        End Get
        Set(value As Boolean)
            DirectCast(m_CodeBox, INLCodeBoxCore).CodeModified = value
        End Set
    End Property

    <Browsable(True), Category("Behavior"), Description("ピクセル単位で表す、DropDownList の幅を示します。"), DefaultValue(0)>
    Public Property DropDownWidth As Integer
        Get
            Return m_DropDownWidth
        End Get
        Set(value As Integer)
            m_DropDownWidth = value
        End Set
    End Property

    ''' <summary>リストの項目数が表示数を超え、スクロールバーが出るかを示します。</summary>
    <Browsable(False)>
    Public ReadOnly Property IsListScrollable As Boolean
        Get
            Return DataView IsNot Nothing AndAlso DataView.Count > m_CodeBox.MaxDropDownItems
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property DroppedDown As Boolean
        Get
            Return m_CodeBox.DroppedDown
        End Get
        Set(value As Boolean)
            m_CodeBox.DroppedDown = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property CodeSelectionStart As Integer
        Get
            Return m_CodeBox.SelectionStart
        End Get
        Set(value As Integer)
            m_CodeBox.SelectionStart = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property CodeSelectionLength As Integer
        Get
            Return m_CodeBox.SelectionLength
        End Get
        Set(value As Integer)
            m_CodeBox.SelectionLength = value
        End Set
    End Property

    <Browsable(True), Category("Appearance"), Description("コード欄の背景色です。")>
    Public Property CodeBackColor As Color Implements INLCodeBoxDuo.CodeBackColor
        Get
            Return m_CodeBox.BackColor
        End Get
        Set(value As Color)
            m_CodeBox.BackColor = value
            Invalidate()
        End Set
    End Property

    <Browsable(True), Category("Appearance"), Description("コード欄の文字色です。")>
    Public Property CodeForeColor As Color Implements INLCodeBoxDuo.CodeForeColor
        Get
            Return m_CodeBox.ForeColor
        End Get
        Set(value As Color)
            m_CodeBox.ForeColor = value
        End Set
    End Property

    <Browsable(True), Category("Appearance"), Description("コード欄とテキストの垂直方向の位置です。"),
     DefaultValue(GetType(VerticalAlignment), "Top")>
    Public Property VerticalAlignment As VerticalAlignment
        Get
            Return m_VerticalAlignment
        End Get
        Set(value As VerticalAlignment)
            m_VerticalAlignment = value
            PerformLayout()
            Invalidate()
        End Set
    End Property

    <Browsable(True), Category("Appearance"), Description("表示スタイルを示します。"),
     DefaultValue(GetType(FaceStyle), "CodeTextButton")>
    Public Property FaceStyle As FaceStyle
        Get
            Return m_FaceStyle
        End Get
        Set(value As FaceStyle)
            m_FaceStyle = value
            Invalidate()
        End Set
    End Property

    <Browsable(True), Category("Custom"), Description("独自の描画を行うかのフラグを示します。"), DefaultValue(False)>
    Public Property CustomDraw As Boolean
        Get
            Return m_CodeBox.CustomDraw
        End Get
        Set(value As Boolean)
            m_CodeBox.CustomDraw = value
        End Set
    End Property

    <Browsable(True), Category("Behavior"), Description("テキストをツールチップで表示するかを示します。"), DefaultValue(False)>
    Public Property ShowTextToolTips As Boolean
        Get
            Return m_ShowTextToolTips
        End Get
        Set(value As Boolean)
            m_ShowTextToolTips = value
            RefreshTextString()
        End Set
    End Property

#End Region

#Region "■ INLCodeBoxDuo (ドロップダウンリストへ)"

    Private ReadOnly Property CodeClientRect As Rectangle Implements INLCodeBoxDuo.CodeClientRect
        Get
            Return New Rectangle(0, 0, GetCodeAreaWidth(), ClientSize.Height)
        End Get
    End Property

    Private ReadOnly Property TextBackColor As Color Implements INLCodeBoxDuo.TextBackColor
        Get
            Return BackColor
        End Get
    End Property

    Private ReadOnly Property TextForeColor As Color Implements INLCodeBoxDuo.TextForeColor
        Get
            Return ForeColor
        End Get
    End Property

    Private ReadOnly Property DropDownViewControl As Control Implements INLCodeBoxCore.DropDownViewControl
        Get
            Return Me
        End Get
    End Property

    ' 以下はコード入力欄へそのまま渡す

    Private Sub SetIndex(index As Integer, newCodeModified As Boolean) Implements INLCodeBoxCore.SetIndex
        DirectCast(m_CodeBox, INLCodeBoxCore).SetIndex(index, newCodeModified)
    End Sub

    Private Function GetCodeString(item As DataRowView) As String Implements INLCodeBoxCore.GetCodeString
        Return m_CodeBox.GetCodeString(item)
    End Function

    Private Sub RefsizehDropDownWidth() Implements INLCodeBoxCore.RefsizehDropDownWidth
        m_CodeBox.RefsizehDropDownWidth()
    End Sub

    Private Sub CoreOnDropDown(sender As Object, e As EventArgs) Implements INLCodeBoxCore.OnDropDown
        m_CodeBox.OnDropDown(sender, e)
    End Sub

    Private Sub CoreOnDropDownClosed(sender As Object, e As EventArgs) Implements INLCodeBoxCore.OnDropDownClosed
        m_CodeBox.OnDropDownClosed(sender, e)
    End Sub

    Private Sub CoreOnDrawListCell(sender As Object, e As DrawListCellEventArgs) Implements INLCodeBoxCore.OnDrawListCell
        m_CodeBox.OnDrawListCell(sender, e)
    End Sub

    Private Property AutoDropDown As Boolean Implements INLCodeBoxCore.AutoDropDown
        Get
            Return m_CodeBox.AutoDropDown
        End Get
        Set(value As Boolean)
            m_CodeBox.AutoDropDown = value
        End Set
    End Property

    Private ReadOnly Property CodeMemberNdxAdj As Integer Implements INLCodeBoxCore.CodeMemberNdxAdj
        Get
            Return DirectCast(m_CodeBox, INLCodeBoxCore).CodeMemberNdxAdj
        End Get
    End Property

    Private ReadOnly Property TextMemberNdxAdj As Integer Implements INLCodeBoxCore.TextMemberNdxAdj
        Get
            Return DirectCast(m_CodeBox, INLCodeBoxCore).TextMemberNdxAdj
        End Get
    End Property

    Private ReadOnly Property FitCodeIndex As Integer Implements INLCodeBoxCore.FitCodeIndex
        Get
            Return m_CodeBox.FitCodeIndex
        End Get
    End Property

    Private Property CodeModified As Boolean Implements INLCodeBoxCore.CodeModified
        Get
            Return Modified
        End Get
        Set(value As Boolean)
            Modified = value
        End Set
    End Property

#End Region

End Class
