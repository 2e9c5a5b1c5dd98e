' Loads business-office settings from the shared property table into this page's input fields and
' keeps those loaded values as a baseline. It writes edits back when OK is processed. On Load,
' GetProperties fills the controls and stores the baseline in m_ValueBag. CollectControlValues
' takes a snapshot of the current fields: GetIsDirty compares that snapshot with the baseline, and
' ProcessOK saves it through RegistProperties before making it the new baseline. InputCheck runs
' InputCheckCore, which checks groups of fields in a fixed order and returns the message of the
' first group that fails. Three checkboxes copy source fields into dependent fields and lock them,
' and restore the baseline values when cleared.
Imports System.Text.RegularExpressions
Imports BelviVio.Pelnolor.Libs
Imports BelviVio.Pelnolor.Libs.Controls


<System.ComponentModel.ToolboxItem(False)>
Partial Public Class JgyoInfoPage
    Inherits BelviVio.Pelnolor.DRALELIA.AO00000.Controls.UserForm_ChildPage

    ''' <summary>
    ''' [Key]入力欄　[Value] プロパティ保管値．
    ''' </summary>
    Private m_ValueBag As New Dictionary(Of Control, String)


#Region "【初期化】"

    ''' <summary>
    ''' 画面を初期化します．
    ''' </summary>
    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' この呼び出しは InitializeComponent() 呼び出しの後で追加してください。
        ' Enter Key での移動を可能にします．
        CtlFunc.EnumerateControls(Me).ForEach(Sub(c) CtlFunc.SetEnterKeyFocus(c, True))

        dtpJgyo.SetCellText("#DaikouSimeiKj", "代理人氏名")
        ' コントロールの値をクリアします．
        CtlFunc.ClearChildValues(dtpJgyo)

    End Sub

    ''' <summary>
    ''' 画面を初期化します．
    ''' </summary>
    Private Sub UserForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' 全角入力項目のIME制御を適用します．（※デザイナの設定ではIME制御が効かないため！）
        Dim ctls As Control() = {txtJgyoNameKj, txtAddrKj, txtSimeiKj, txtDaikouSimeiKj, txtJgyoAddrKj,
                                 txtSoufuAddrKj, txtKetteiSoufuAddrKj, txtKetteiSoufuNameKj, txtItakuNameKj}
        ' Each control's own ImeMode property is passed back to OSFunc.TsfSetImeMode, so the mode
        ' chosen in the designer is applied again at load time.
        ctls.ForEach(Sub(c) OSFunc.TsfSetImeMode(c, c.ImeMode))
        ' プロパティより設定値を取得します．
        GetProperties()
    End Sub

#End Region

#Region "【制御】"

    ''' <summary>
    ''' 前回OK押下時点より変更されているかを返します．
    ''' </summary>
    Public Overrides Function GetIsDirty() As Boolean
        ' 各入力欄の内容を取得し，保管内容と異なるかをチェックします．
        Dim bagNow = CollectControlValues()
        ' The comparer maps Nothing to an empty string, so a stored Nothing and an empty text box
        ' count as equal. Both dictionaries hold the same 18 controls, and chkUseSoufu,
        ' chkUseKettei and chkUseToisawase are not among them. Toggling one of those counts as a
        ' change only if it alters the text of a tracked field.
        Return Not Extension_Collection.DictionaryEqual(m_ValueBag, bagNow, Function(x, y) If(x, "").Equals(If(y, "")))
    End Function

    ''' <summary>
    ''' 入力チェックを行います．
    ''' </summary>
    ''' <returns>入力エラーが存在しない場合は True．</returns>
    Public Overrides Function InputCheck() As Boolean
        ' エラーメッセージをクリアします．
        Me.SetErrorMessage("")
        ' ディスプレイ上のエラーをクリアします．
        CtlFunc.ClearChildErrors(pnlClient)
        ' 入力チェックを行い，エラーメッセージをセットします．
        Me.SetErrorMessage(InputCheckCore())
        ' エラーメッセージがブランクの場合は入力エラーなし，と判断します．
        Return String.IsNullOrEmpty(Me.ErrorMessage)
    End Function

    ''' <summary>
    ''' Saves the current field values and makes them the new baseline, without running any
    ''' validation itself. RegistProperties runs before the assignment, so if writing the properties
    ''' throws, m_ValueBag keeps the previous baseline.
    ''' </summary>
    Public Overrides Sub ProcessOK()

        ' 各入力欄の内容を取得し保管します．
        Dim bagNow = CollectControlValues()

        ' プロパティに反映します．
        RegistProperties(bagNow)

        ' プロパティ保管値を更新します．
        m_ValueBag = bagNow

    End Sub

    ''' <summary>
    ''' 事業所番号項目を返します．
    ''' </summary>
    ''' <returns>事業所番号項目．</returns>
    Public Overrides Function GetJgyoNo() As String
        ' Returns the raw text as typed, with no parsing or validation.
        Return Me.numJgyoNo.Text
    End Function

    ''' <summary>
    ''' 法人番号項目を返します．
    ''' </summary>
    ''' <returns>法人番号項目．</returns>
    Public Overrides Function GetHoujinNo() As String
        ' Returns the raw text as typed, with no parsing or validation.
        Return Me.txtHoujinNo.Text
    End Function

#End Region

#Region "【Helper】"

    ''' <summary>特殊キー入力をキャンセルします．</summary>
    Private Sub ctl_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtPostalCode.KeyPress
        Select Case e.KeyChar
            ' These two ranges cover every printable ASCII character except space and the digits.
            ' For example, "a" and "-" are cancelled, while "5", space and Backspace get through.
            Case "!"c To "/"c, ":"c To "~"c
                ' 記号をキャンセルします．
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' プロパティ値を返します．
    ''' </summary>
    Private Sub GetProperties()
        ' 共有プロパティより設定項目を取得します．
        Dim bag As New Dictionary(Of Control, String)
        ' The baseline is built in the same string format that CollectControlValues produces, so
        ' GetIsDirty can compare the two dictionaries directly.
        Dim dtProp = PjData.Usr.T_PROP
        ' Read from SEC_GENERAL rather than SEC_JGYO, and normalized through ToBool and ToString
        ' to "True" or "False", matching CheckBox.Checked.ToString().
        bag(Me.chkUseN2) = StrFunc.ToBool(DataTableHelpers.TKeyValue.GetValue(dtProp, UserDataDb.Consts.SEC_GENERAL, UserDataDb.Consts.KEY_UseN2)).ToString()
        ' Converted to a nullable Integer and back to text; a Nullable with no value turns into an
        ' empty string.
        bag(Me.numJgyoNo) = StrFunc.ToNumNullable(Of Integer)(DataTableHelpers.TKeyValue.GetValue(dtProp, UserDataDb.Consts.SEC_JGYO, UserDataDb.Consts.KEY_JgyoNo)).ToString()
        ' Each literal key equals the control's name without its first three characters (txtAddrKj
        ' gives "AddrKj"), which is the same rule RegistProperties uses when it writes the values
        ' back.
        bag(Me.txtJgyoNameKj) = DataTableHelpers.TKeyValue.GetValue(dtProp, UserDataDb.Consts.SEC_JGYO, "JgyoNameKj")
        bag(Me.txtPostalCode) = DataTableHelpers.TKeyValue.GetValue(dtProp, UserDataDb.Consts.SEC_JGYO, "PostalCode")
        bag(Me.txtAddrKj) = DataTableHelpers.TKeyValue.GetValue(dtProp, UserDataDb.Consts.SEC_JGYO, "AddrKj")
        bag(Me.txtTelNo) = DataTableHelpers.TKeyValue.GetValue(dtProp, UserDataDb.Consts.SEC_JGYO, "TelNo")
        bag(Me.txtSimeiKj) = DataTableHelpers.TKeyValue.GetValue(dtProp, UserDataDb.Consts.SEC_JGYO, "SimeiKj")
        bag(Me.txtDaikouSimeiKj) = DataTableHelpers.TKeyValue.GetValue(dtProp, UserDataDb.Consts.SEC_JGYO, "DaikouSimeiKj")
        bag(Me.txtJgyoPostalCode) = DataTableHelpers.TKeyValue.GetValue(dtProp, UserDataDb.Consts.SEC_JGYO, "JgyoPostalCode")
        bag(Me.txtJgyoAddrKj) = DataTableHelpers.TKeyValue.GetValue(dtProp, UserDataDb.Consts.SEC_JGYO, "JgyoAddrKj")
        bag(Me.txtSoufuPostalCode) = DataTableHelpers.TKeyValue.GetValue(dtProp, UserDataDb.Consts.SEC_JGYO, "SoufuPostalCode")
        bag(Me.txtSoufuAddrKj) = DataTableHelpers.TKeyValue.GetValue(dtProp, UserDataDb.Consts.SEC_JGYO, "SoufuAddrKj")
        bag(Me.txtKetteiSoufuNameKj) = DataTableHelpers.TKeyValue.GetValue(dtProp, UserDataDb.Consts.SEC_JGYO, "KetteiSoufuNameKj")
        bag(Me.txtKetteiSoufuPostalCode) = DataTableHelpers.TKeyValue.GetValue(dtProp, UserDataDb.Consts.SEC_JGYO, "KetteiSoufuPostalCode")
        bag(Me.txtKetteiSoufuAddrKj) = DataTableHelpers.TKeyValue.GetValue(dtProp, UserDataDb.Consts.SEC_JGYO, "KetteiSoufuAddrKj")
        bag(Me.txtToiawaseTelNo) = DataTableHelpers.TKeyValue.GetValue(dtProp, UserDataDb.Consts.SEC_JGYO, "ToiawaseTelNo")
        bag(Me.txtItakuNameKj) = DataTableHelpers.TKeyValue.GetValue(dtProp, UserDataDb.Consts.SEC_JGYO, "ItakuNameKj")
        bag(Me.txtHoujinNo) = DataTableHelpers.TKeyValue.GetValue(dtProp, UserDataDb.Consts.SEC_JGYO, "HoujinNo")
        ' バッグの内容を反映します．
        bag.Keys.ForEach(Sub(c)
                             If TypeOf c Is CheckBox Then
                                 ' CBool parses the "True" or "False" text stored above.
                                 DirectCast(c, CheckBox).Checked = CBool(bag(c))
                             Else
                                 c.Text = bag(c)
                             End If
                         End Sub)
        ' 値を保管します．
        m_ValueBag = bag
    End Sub

    ''' <summary>
    ''' 各画面コントロールの値を収集し返します．
    ''' </summary>
    ''' <returns>各画面コントロールの値．</returns>
    Private Function CollectControlValues() As Dictionary(Of Control, String)
        Dim bag As New Dictionary(Of Control, String)
        Dim ctls As Control() = {numJgyoNo, txtJgyoNameKj, txtPostalCode, txtAddrKj, txtTelNo, txtSimeiKj, txtDaikouSimeiKj, chkUseN2,
                                 txtJgyoPostalCode, txtJgyoAddrKj, txtSoufuPostalCode, txtSoufuAddrKj, txtKetteiSoufuNameKj,
                                 txtKetteiSoufuPostalCode, txtKetteiSoufuAddrKj, txtToiawaseTelNo, txtItakuNameKj, txtHoujinNo}
        ctls.ForEach(Sub(c)
                         If TypeOf c Is CheckBox Then
                             ' Checkboxes are stored as "True" or "False", the same format
                             ' GetProperties uses.
                             bag(c) = DirectCast(c, CheckBox).Checked.ToString()
                         Else
                             bag(c) = c.Text
                         End If
                     End Sub)
        Return bag
    End Function

    ''' <summary>
    ''' プロパティ値を更新します．
    ''' </summary>
    ''' <param name="bag">画面コントロールのバッグ</param>
    Private Sub RegistProperties(bag As Dictionary(Of Control, String))
        ' 共有プロパティに入力内容を反映します．
        Dim dtProp = PjData.Usr.T_PROP
        ' chkUseN2 is the only value saved under SEC_GENERAL. Its key, like every key on the next
        ' line, is the control name minus a three-character prefix, so renaming a control changes
        ' the key it is stored under.
        DataTableHelpers.TKeyValue.SetValue(dtProp, UserDataDb.Consts.SEC_GENERAL, chkUseN2.Name.Substring(3), bag(Me.chkUseN2))
        bag.Keys.Where(Function(ctl) ctl IsNot Me.chkUseN2).ForEach(Sub(ctl) DataTableHelpers.TKeyValue.SetValue(dtProp, UserDataDb.Consts.SEC_JGYO, ctl.Name.Substring(3), bag(ctl)))
        ' プロパティ値を書き込みます．
        Dim ret As Integer = PjData.Usr.UpdateProp()
    End Sub

    ''' <summary>
    ''' 入力チェックを行い，エラーメッセージを返します．
    ''' </summary>
    ''' <returns>エラーメッセージ．エラーがない場合はブランク．</returns>
    Private Function InputCheckCore() As String

        ' isok is combined with And rather than AndAlso, so every control in a group is still
        ' evaluated after one fails, and the group's message is returned once the group is done.
        Dim isok As Boolean = True

        ' 必須入力チェックします．
        For Each ctl As Control In New Control() {numJgyoNo, txtJgyoNameKj, txtPostalCode, txtAddrKj, txtTelNo, txtSimeiKj,
            txtJgyoPostalCode, txtJgyoAddrKj, txtSoufuPostalCode, txtSoufuAddrKj, txtKetteiSoufuNameKj,
            txtKetteiSoufuPostalCode, txtKetteiSoufuAddrKj, txtToiawaseTelNo, txtHoujinNo}
            ' Only txtDaikouSimeiKj and txtItakuNameKj among the text fields are optional.
            isok = isok And ChkFunc.EvalText(ctl, AddressOf StrFunc.HasValue)
        Next
        If Not isok Then
            Return "必須項目が入力されていません。"
        End If

        ' 文字種OKの数値入力項目チェックします．
        For Each ctl As Control In New Control() {numJgyoNo, txtPostalCode, txtJgyoPostalCode, txtSoufuPostalCode, txtKetteiSoufuPostalCode, txtHoujinNo}
            ' The pattern also matches an empty string; for example, "12a" fails and "0123"
            ' passes.
            isok = isok And ChkFunc.EvalText(ctl, Function(s) Regex.IsMatch(s, "\A[0-9]*\z"))
        Next
        If Not isok Then
            Return "数値以外の文字が入力されています。"
        End If
        ' 0以外であることをチェックします．
        For Each ctl As Control In New Control() {numJgyoNo}
            ' The digit check has already passed, so this rejects only values equal to zero, such
            ' as "0" or "000".
            isok = isok And ChkFunc.EvalText(ctl, Function(s) StrFunc.ToNum(Of Integer)(s, 0) > 0)
        Next
        If Not isok Then
            Return "0を指定することはできません。"
        End If

        ' 制御コード文字チェックします．
        For Each ctl As Control In New Control() {txtJgyoNameKj, txtAddrKj, txtTelNo, txtSimeiKj, txtDaikouSimeiKj,
            txtJgyoAddrKj, txtSoufuAddrKj, txtKetteiSoufuNameKj, txtKetteiSoufuAddrKj, txtToiawaseTelNo, txtItakuNameKj}
            isok = isok And ChkFunc.EvalText(ctl, AddressOf StrFunc.NoCtrlCode)
        Next
        If Not isok Then
            Return "制御コード文字が含まれています。"
        End If

        ' 完全（桁数）入力項目を検査します．
        For Each ctl As TextBox In New TextBox() {txtPostalCode, txtJgyoPostalCode, txtSoufuPostalCode, txtKetteiSoufuPostalCode, txtHoujinNo}
            ' A field is accepted only if it is empty or exactly MaxLength long. With a MaxLength
            ' of 7, "123" fails and "1234567" passes; all five fields are required, so in practice
            ' the exact length applies.
            isok = isok And ChkFunc.EvalCtl(ctl, Function(c As TextBox) c.Text.Length = 0 OrElse c.Text.Length = c.MaxLength)
        Next
        If Not isok Then
            Return "文字数が不足しています。"
        End If

        ' 文字種チェックします．
        ' ＜外字＞
        For Each ctl As Control In New Control() {txtJgyoNameKj, txtAddrKj, txtSimeiKj, txtDaikouSimeiKj,
            txtJgyoAddrKj, txtSoufuAddrKj, txtKetteiSoufuNameKj, txtKetteiSoufuAddrKj, txtItakuNameKj}
            isok = isok And ChkFunc.EvalText(ctl, AddressOf StrFunc.NoGaiji)
        Next
        If Not isok Then
            Return "外字が含まれています。"
        End If
        ' ＜Shift-JIS＞
        For Each ctl As Control In New Control() {txtJgyoNameKj, txtTelNo, txtAddrKj, txtSimeiKj, txtDaikouSimeiKj,
            txtJgyoAddrKj, txtSoufuAddrKj, txtKetteiSoufuNameKj, txtKetteiSoufuAddrKj, txtToiawaseTelNo, txtItakuNameKj}
            ' The phone fields are included here even though they are checked as half-width later.
            isok = isok And ChkFunc.EvalText(ctl, AddressOf SjisFunc.IsConvatableShiftJIS)
        Next
        If Not isok Then
            Return "提出ファイルに使用できない文字が含まれています。"
        End If
        ' ＜半角＞
        For Each ctl As Control In New Control() {txtTelNo, txtToiawaseTelNo}
            ' Phone numbers must be entirely half-width, while the name and address fields below
            ' must be entirely full-width.
            isok = isok And ChkFunc.EvalText(ctl, AddressOf StrFunc.IsAllHalf)
        Next
        If Not isok Then
            Return "全角文字が含まれています。"
        End If
        ' ＜全角＞
        For Each ctl As Control In New Control() {txtJgyoNameKj, txtAddrKj, txtSimeiKj, txtDaikouSimeiKj,
            txtJgyoAddrKj, txtSoufuAddrKj, txtKetteiSoufuNameKj, txtKetteiSoufuAddrKj, txtItakuNameKj}
            isok = isok And ChkFunc.EvalText(ctl, AddressOf StrFunc.IsAllWide)
        Next
        If Not isok Then
            Return "半角文字が含まれています。"
        End If

        ' 最大文字数（バイト数）をチェックします．
        For Each ctl As MaxBytesTextBox In New MaxBytesTextBox() {txtJgyoNameKj, txtAddrKj, txtSimeiKj, txtDaikouSimeiKj,
            txtJgyoAddrKj, txtSoufuAddrKj, txtKetteiSoufuNameKj, txtKetteiSoufuAddrKj, txtItakuNameKj}
            ' Measured in bytes with DbcsLenB against MaxByteLength. No return follows this loop,
            ' so a failure here shares the message with the phone-length check below.
            isok = isok And ChkFunc.EvalCtl(ctl, Function(c As MaxBytesTextBox) StrFunc.DbcsLenB(c.Text) <= c.MaxByteLength)
        Next
        ' 最大文字数をチェックします．
        For Each ctl As TextBox In New TextBox() {txtTelNo, txtToiawaseTelNo}
            ' The phone fields are limited by character count (MaxLength), not by bytes.
            isok = isok And ChkFunc.EvalCtl(ctl, Function(c As TextBox) c.Text.Length <= c.MaxLength)
        Next
        If Not isok Then
            Return "最大桁数を超えています。"
        End If

        ' チェックOKです．
        Return ""

    End Function

#End Region

#Region "コントロールイベント"

    ''' <summary>
    ''' 所在地と同一情報を取り扱う 押下時処理
    ''' </summary>
    Private Sub chkUseSoufu_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseSoufu.CheckedChanged

        ' The copy is taken once, when the box is checked; later edits to txtPostalCode or
        ' txtAddrKj do not follow. The disabled fields are still collected and saved.
        If Me.chkUseSoufu.Checked Then
            ' チェックした場合
            txtSoufuPostalCode.Enabled = False
            txtSoufuAddrKj.Enabled = False

            '同一情報をコピー
            txtSoufuPostalCode.Text = txtPostalCode.Text
            txtSoufuAddrKj.Text = txtAddrKj.Text
        Else
            ' チェックを外した場合
            txtSoufuPostalCode.Enabled = True
            txtSoufuAddrKj.Enabled = True

            ' 保存されていた情報をセット
            txtSoufuPostalCode.Text = m_ValueBag(txtSoufuPostalCode)
            txtSoufuAddrKj.Text = m_ValueBag(txtSoufuAddrKj)

        End If

    End Sub

    ''' <summary>
    ''' 所在地・事業所名と同一情報を取り扱う 押下時処理
    ''' </summary>
    Private Sub chkUseKettei_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseKettei.CheckedChanged

        ' Locks the three fields of the decision-notice destination and fills them with the
        ' business address, postal code and name.
        If Me.chkUseKettei.Checked Then
            ' チェックした場合
            txtKetteiSoufuAddrKj.Enabled = False
            txtKetteiSoufuNameKj.Enabled = False
            txtKetteiSoufuPostalCode.Enabled = False

            '同じ情報をコピー
            txtKetteiSoufuPostalCode.Text = txtPostalCode.Text
            txtKetteiSoufuAddrKj.Text = txtAddrKj.Text
            txtKetteiSoufuNameKj.Text = txtJgyoNameKj.Text

        Else
            ' チェックを外した場合
            txtKetteiSoufuAddrKj.Enabled = True
            txtKetteiSoufuNameKj.Enabled = True
            txtKetteiSoufuPostalCode.Enabled = True

            '保存されていた値をセット
            txtKetteiSoufuAddrKj.Text = m_ValueBag(txtKetteiSoufuAddrKj)
            txtKetteiSoufuNameKj.Text = m_ValueBag(txtKetteiSoufuNameKj)
            txtKetteiSoufuPostalCode.Text = m_ValueBag(txtKetteiSoufuPostalCode)
        End If

    End Sub

    ''' <summary>
    ''' 電話番号と同一情報を取り扱う 押下時処理
    ''' </summary>
    Private Sub chkUseToisawase_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseToisawase.CheckedChanged

        ' Copies the main phone number into the inquiry phone field once and locks it; unchecking
        ' unlocks it and restores the baseline value.
        If Me.chkUseToisawase.Checked Then
            ' チェックした場合

            txtToiawaseTelNo.Enabled = False
            txtToiawaseTelNo.Text = txtTelNo.Text
        Else
            ' チェックを外した場合

            txtToiawaseTelNo.Enabled = True
            txtToiawaseTelNo.Text = m_ValueBag(txtToiawaseTelNo)
        End If

    End Sub

#End Region

End Class
