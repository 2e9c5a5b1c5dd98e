' Settings page that edits three user properties: an identification number, an auto-input-history
' flag and a default data folder. GetProperties reads them from the property table into the
' controls and keeps a string snapshot in m_ValueBag. CollectControlValues builds the same kind of
' snapshot from the current controls, and GetIsDirty compares it with the saved one. InputCheck
' runs InputCheckCore, which returns the first failing rule's message. ProcessOK then writes the
' values back and makes them the new baseline.
Imports BelviVio.Pelnolor.Libs

Public Class EnvironmentSettingsForm2
    Inherits Controls.UserForm_ChildPage

    ''' <summary>
    ''' The controls are cleared here, then the Load handler fills them from the stored settings.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは必要です。
        InitializeComponent()

        ' Enterキーでのフォーカス移動に対応
        CtlFunc.EnumerateControls(Me).ForEach(
            AddressOf CtlFunc.SetEnterKeyFocus)

        ' 各項目の値をクリア
        CtlFunc.ClearChildValues(Me.dtpEnv)

    End Sub

    ''' <summary>各コントロールが初期化時の値を保持します</summary>
    Private m_ValueBag As New Dictionary(Of Control, String)

#Region " Processes for each item "

    Private Sub UserForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' 設定値の読み込み
        GetProperties()
    End Sub

    ''' <summary>現在の入力情報と初期値とで比較して異なっていればtrueを返す</summary>
    Public Overrides Function GetIsDirty() As Boolean
        ' Null and empty values count as equal, so a setting that is missing from the table does
        ' not make an untouched page dirty.
        Dim bag = CollectControlValues()
        Return Not m_ValueBag.DictionaryEqual(bag,
            Function(x As String, y As String) If(x, "").Equals(If(y, "")))
    End Function

    ''' <summary>画面入力情報のチェック</summary>
    ''' <returns>問題ない場合True</returns>
    Public Overrides Function InputCheck() As Boolean
        SetErrorMessage("")

        ' 自分自身のエラー情報をクリア
        CtlFunc.ClearChildErrors(Me.pnlClient)

        ' 各項目のチェック
        SetErrorMessage(InputCheckCore())

        ' InputCheckCore returns an empty string when every check passes, so an empty message
        ' means the input is valid.
        Return String.IsNullOrEmpty(ErrorMessage)
    End Function

    ''' <summary>OKボタン押下時処理</summary>
    Public Overrides Sub ProcessOK()

        '各コントロールの値を控えておく
        Dim bag = CollectControlValues()

        'テーブルに格納する処理
        RegistProperties(bag)

        ' Once the values are saved they become the new baseline, so GetIsDirty returns False
        ' until the user edits again.
        m_ValueBag = bag
    End Sub

    Private Sub btnDefaultTdkdDataDir_Click(ByVal sender As Object, _
                                            ByVal e As System.EventArgs) _
            Handles btnDefaultTdkdDataDir.Click
        Try
            ' The dialog opens at the full path of whatever is typed, and the text box is changed
            ' only if the user confirms with OK.
            Me.dlgFolder.SelectedPath = IOFunc.GetCompletePath(Me.txtDefaultTdkdDataDir.Text)
            If FolderBrowserLauncher.ShowFolderBrowser(dlgFolder, Me) = Windows.Forms.DialogResult.OK Then
                Me.txtDefaultTdkdDataDir.Text = dlgFolder.SelectedPath
            End If
            Me.txtDefaultTdkdDataDir.Select()
        Catch ex As Exception
            ' Any failure, for example from resolving an invalid path, is shown in a message box
            ' instead of being passed up.
            MsgBoxR.Show(Me, MBStyle.Error, ex.Message)
        End Try
    End Sub

#End Region

#Region " Processes of whole page "

    Private Sub GetProperties()
        Dim bag As New _
            Dictionary(Of Windows.Forms.Control, String)
        Dim tbl As DataTable = PjData.Usr.T_PROP
        ' A missing or non-numeric value becomes a Nothing Nullable, and its ToString gives an
        ' empty text box.
        bag(Me.numIdentNo) = _
            StrFunc.ToNumNullable(Of Integer)( _
                DataTableHelpers.TKeyValue.GetValue( _
                    tbl, UserDataDb.Consts.SEC_GENERAL, UserDataDb.Consts.KEY_IdentNo)).ToString
        ' The flag is stored as "True" or "False", the same form CollectControlValues produces
        ' from Checked, so the comparison lines up.
        bag(Me.chkAutoInputHistory) = _
            StrFunc.ToBool( _
                DataTableHelpers.TKeyValue.GetValue( _
                    tbl, UserDataDb.Consts.SEC_GENERAL, UserDataDb.Consts.KEY_AutoInputHistory)).ToString
        bag(Me.txtDefaultTdkdDataDir) = _
            DataTableHelpers.TKeyValue.GetValue( _
                tbl, UserDataDb.Consts.SEC_FILES, UserDataDb.Consts.KEY_DefaultTdkdDataDir)
        bag.Keys.ForEach( _
            Sub(c)
                If TypeOf c Is CheckBox Then
                    DirectCast(c, CheckBox).Checked = CBool(bag(c))
                Else
                    c.Text = bag(c)
                End If
            End Sub)
        ' The loaded values become the baseline used by GetIsDirty.
        m_ValueBag = bag
    End Sub

    Private Function CollectControlValues() As Dictionary(Of Control, String)

        Dim bag As New Dictionary(Of Control, String)

        ' These are the same three controls that GetProperties fills, so both dictionaries have
        ' matching keys.
        Dim targets() As Control = {
            txtDefaultTdkdDataDir,
            numIdentNo,
            chkAutoInputHistory
        }
        targets.ForEach( _
            Sub(c)
                If TypeOf c Is CheckBox Then
                    bag(c) = DirectCast(c, CheckBox).Checked.ToString
                Else
                    bag(c) = c.Text
                End If
            End Sub)

        Return bag
    End Function

    Private Sub RegistProperties(bag As Dictionary(Of Control, String))
        Dim i As Integer
        Dim tbl As DataTable = PjData.Usr.T_PROP
        ' Each key is the control's name without its three-letter prefix, for example "numIdentNo"
        ' becomes "IdentNo", so renaming a control changes the key it writes.
        DataTableHelpers.TKeyValue.SetValue(tbl, UserDataDb.Consts.SEC_GENERAL,
             numIdentNo.Name.Substring(3), bag(Me.numIdentNo))
        DataTableHelpers.TKeyValue.SetValue(tbl, UserDataDb.Consts.SEC_GENERAL,
             chkAutoInputHistory.Name.Substring(3), bag(Me.chkAutoInputHistory))
        DataTableHelpers.TKeyValue.SetValue(tbl, UserDataDb.Consts.SEC_FILES,
             txtDefaultTdkdDataDir.Name.Substring(3), bag(Me.txtDefaultTdkdDataDir))

        i = PjData.Usr.UpdateProp()
    End Sub

#End Region

#Region " Item unique processes "

    ''' <summary>入力チェック処理</summary>
    ''' <returns>エラー内容</returns>
    Private Function InputCheckCore() As String
        Dim allGreen = True

        ' 必須入力チェック
        For Each ctl As Control In New Control() {
            txtDefaultTdkdDataDir,
            numIdentNo
        }
            ' And rather than AndAlso is used, so every control in the loop is evaluated even
            ' after an earlier one fails.
            allGreen = allGreen And
                ChkFunc.EvalText(ctl, AddressOf StrFunc.HasValue)
        Next
        If Not allGreen Then Return "必須項目が入力されていません。"

        ' 半角数字のみチェック
        For Each ctl As Control In New Control() {
            numIdentNo
        }
            ' The pattern also accepts an empty string, but the required check has already
            ' rejected that case.
            allGreen = allGreen And
                ChkFunc.EvalText(ctl,
                    Function(s As String) System.Text.RegularExpressions.Regex.IsMatch(s, "\A[0-9]*\z"))
        Next
        If Not allGreen Then Return "数値以外の文字が入力されています。"

        ' 0を指定したときのエラーチェック
        allGreen = allGreen And
            ChkFunc.EvalText(
                numIdentNo,
                Function(s As String) StrFunc.ToNum(Of Integer)(s, 0) > 0)
        ' Values such as "0" or "000" convert to 0 and are rejected here.
        If Not allGreen Then Return "0を指定することはできません。"

        For Each ctl As Control In New Control() {
            txtDefaultTdkdDataDir
        }
            allGreen = allGreen And
                ChkFunc.EvalText(ctl,
                    Function(s As String) IO.Directory.Exists(IOFunc.GetCompletePath(s)))
        Next
        If Not allGreen Then Return "データ出力フォルダが見つかりません。"


        For Each ctl As Control In New Control() {
            txtDefaultTdkdDataDir
        }
            ' Both paths are made absolute and compared without regard to case, so "c:\app"
            ' matches a startup path of "C:\App".
            allGreen = allGreen And
                ChkFunc.EvalText(ctl,
                    Function(s As String) Not String.Equals(
                        IOFunc.GetCompletePath(s), IOFunc.GetCompletePath(Application.StartupPath),
                            StringComparison.OrdinalIgnoreCase))
        Next
        If Not allGreen Then Return "プログラムフォルダ直下を指定することはできません。"

        Return ""
    End Function

#End Region
End Class
