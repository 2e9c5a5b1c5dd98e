' Lets the user choose an output folder and confirm output of the current data file and its
' report. The constructor reads a user default folder and two system filename formats, gets the
' current summary, builds a header from it, formats both filenames from the header, and fills two
' display grids. OK validates the folder, asks for confirmation because output deletes the current
' data, asks before overwriting an existing data file, and then closes the form with
' DialogResult.OK. The caller reads the header, summary and both full paths afterwards through the
' read-only properties.
Imports System.ComponentModel
Imports BelviVio.Pelnolor.Libs
Public Class FileOutputForm

    Private m_DefaultTdkdDataDir As String = ""
    ''' <summary>
    ''' Composite format string that receives JgyoNo as {0} and CreateDate as {1}; a format of
    ''' "{0}.dat" with JgyoNo 123 gives "123.dat".
    ''' </summary>
    Private m_TdkdDataFilenameFormat As String = ""
    Private m_ReportFilenameFormat As String = ""
    Private m_TdkdDataFilename As String = ""
    Private m_ReportFilename As String = ""

    Private m_TdkdHeader As TdkdHeaderInfo = Nothing
    Private m_TdkdSummary As TdkdSummary = Nothing
    ''' <summary>
    ''' Set only in btnOK_Click once every check has passed, so it stays empty if the form is
    ''' cancelled.
    ''' </summary>
    Private m_TdkdDataPath As String = ""
    Private m_ReportPath As String = ""

    Public Sub New()
        InitializeComponent()

        Me.Icon = My.Resources.icoActivityreports
        Me.Text = My.Application.Info.Title

        ' Every control found by EnumerateControls gets Enter-key focus movement.
        CtlFunc.EnumerateControls(Me).
            ForEach(Sub(c)
                        CtlFunc.SetEnterKeyFocus(c, True)
                    End Sub)

        ' The pattern ^\$ matches texts starting with a dollar sign, the same prefix as the cell
        ' keys that SetFileInfo and SetTdkdSummary fill later.
        CtlFunc.DtpClearAllKeyTexts(dtpTdkdSummary, "^\$")

        ' Must run before the filenames are formatted, because the two format strings come from
        ' these settings.
        LoadSettingValues()

        m_TdkdSummary = DataMtn.GetSummary()
        m_TdkdHeader = New TdkdHeaderInfo(PjData.Usr.T_PROP, m_TdkdSummary)

        ' Both names use the same arguments, so the data file and the report share the same JgyoNo
        ' and CreateDate.
        m_TdkdDataFilename = String.Format(m_TdkdDataFilenameFormat, m_TdkdHeader.JgyoNo, m_TdkdHeader.CreateDate)
        m_ReportFilename = String.Format(m_ReportFilenameFormat, m_TdkdHeader.JgyoNo, m_TdkdHeader.CreateDate)

        ' Runs after the filenames are formatted, because it shows m_TdkdDataFilename.
        SetFileInfo(m_TdkdHeader)
        SetTdkdSummary(m_TdkdSummary)
    End Sub

    Private Sub LoadSettingValues()
        Dim sysProp As DataTable

        '-----------------------------------------------------------------
        '個人設定の取得
        '-----------------------------------------------------------------
        Dim usrProp As DataTable = PjData.Usr.T_PROP
        m_DefaultTdkdDataDir = DataTableHelpers.TKeyValue.GetValue(usrProp, UserDataDb.Consts.SEC_FILES, UserDataDb.Consts.KEY_DefaultTdkdDataDir)

        '-----------------------------------------------------------------
        'システム設定の取得
        '-----------------------------------------------------------------
        sysProp = PjData.Sys.T_PROP
        m_TdkdDataFilenameFormat = DataTableHelpers.TKeyValue.GetValue(sysProp, SystemDataStore.Consts.SEC_FILES, SystemDataStore.Consts.KEY_TdkdDataFilenameFormat)
        m_ReportFilenameFormat = DataTableHelpers.TKeyValue.GetValue(sysProp, SystemDataStore.Consts.SEC_FILES, SystemDataStore.Consts.KEY_ReportFilenameFormat)
    End Sub

    Private Sub SetFileInfo(header As TdkdHeaderInfo)
        With dtpFileInfo
            .SetCellText("$TdkdDataFilename", m_TdkdDataFilename)
            .SetCellText("$JgyoNo", header.JgyoNo, "d")
            .SetCellText("$IdentNo", header.IdentNo, "d")
            .SetCellText("$CreateDate", header.CreateDate, "yyyy年 M月 d日")
            ' As a .NET numeric format, the three sections cover positive, negative and zero
            ' values, so any nonzero UseN2 shows 有 and 0 shows 無.
            .SetCellText("$UseN2", CInt(header.UseN2), "'有';'有';'無'")
        End With

        txtTdkdDataDir.Text = m_DefaultTdkdDataDir
    End Sub

    Private Sub SetTdkdSummary(summary As TdkdSummary)
        ' Each key has a matching "$" cell; a key missing from Items shows the default value, and
        ' {0:n0} adds digit grouping, so 1234 shows as "1,234 件".
        Dim keys = {"A10", "A40", "A31", "A32", "A20"}
        Dim key As String
        Dim cellKey As String
        For Each key In keys
            cellKey = "$" & key

            dtpTdkdSummary.SetCellText(cellKey, String.Format("{0:n0} 件", summary.Items.GetValueOrDefault(key)))
        Next
        dtpTdkdSummary.SetCellText("$Total", String.Format("{0:n0} 件", summary.TotalCount))
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Try
            ' Opens the browser at the full form of whatever folder is typed.
            dlgFolder.SelectedPath = IOFunc.GetCompletePath(txtTdkdDataDir.Text)
            If dlgFolder.ShowFolderBrowser(Me) = DialogResult.OK Then
                txtTdkdDataDir.Text = dlgFolder.SelectedPath
            End If
            ' Focus returns to the folder box whether or not a folder was chosen.
            txtTdkdDataDir.Select()
        Catch ex As Exception
            MsgBoxR.Show(Me, MBStyle.ERR, ex.Message)
        End Try
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            If Not InputCheck() Then Exit Sub

            Dim msg = "ファイル出力すると現在のデータは削除されます。" & vbCrLf & _
                      "（再編集する場合は、出力したファイルを取り込んでください）" & vbCrLf & _
                      vbCrLf & _
                      "ファイル出力を開始してよろしいですか？"
            If MsgBoxR.Show(Me, MBStyle.YNQ, msg) <> DialogResult.Yes Then Exit Sub

            Dim fileDir = txtTdkdDataDir.Text
            ' Both paths are resolved to full paths here, so the caller receives complete paths
            ' rather than the text as typed.
            m_TdkdDataPath = IOFunc.GetCompletePath(System.IO.Path.Combine(fileDir, m_TdkdDataFilename))
            m_ReportPath = IOFunc.GetCompletePath(System.IO.Path.Combine(fileDir, m_ReportFilename))

            ' Only the data file is checked for an existing copy.
            If IO.File.Exists(m_TdkdDataPath) Then
                msg = String.Format("ファイル '{1}' は{0}既に存在します。上書きしてよろしいですか？", vbCrLf, IO.Path.GetFileName(m_TdkdDataPath))
                If MsgBoxR.Show(Me, MBStyle.YNW, msg) <> DialogResult.Yes Then Exit Sub
            End If

            ' Setting DialogResult closes the modal form; the caller then reads TdkdDataPath and
            ' ReportPath.
            Me.DialogResult = DialogResult.OK

        Catch ex As Exception
            MsgBoxR.Show(Me, MBStyle.ERR, ex.Message)
        End Try
    End Sub

    Private Function InputCheck() As Boolean
        ' to_err shows its message only when success is False, so each check below reports only
        ' its own failure.
        Dim to_err As ResultMessageNotifier(Of Boolean, String) = AddressOf OnInputErr
        Dim success As Boolean = True

        '-----------------------------------------------------------------------------
        'エラー情報バインドの消去
        '-----------------------------------------------------------------------------
        CtlFunc.ClearChildErrors(pnlClient)

        '-----------------------------------------------------------------------------
        '必須入力（出力先フォルダ）
        '-----------------------------------------------------------------------------
        success = success And ChkFunc.EvalText(txtTdkdDataDir, AddressOf StrFunc.HasValue) : to_err(success, "出力先フォルダが指定されていません。")
        ' Each check returns at once on failure, so the user sees exactly one message.
        If Not success Then Return success

        '-----------------------------------------------------------------
        '存在確認（出力先フォルダ）
        '-----------------------------------------------------------------
        success = success And ChkFunc.EvalText(txtTdkdDataDir, Function(s) IO.Directory.Exists(s)) : to_err(success, "出力先フォルダが見つかりません。")
        If Not success Then Return success

        '-----------------------------------------------------------------
        '出力先フォルダの指定
        '-----------------------------------------------------------------
        success = success And ChkFunc.EvalText(txtTdkdDataDir, Function(s) Not String.Equals(IOFunc.GetCompletePath(s), IOFunc.GetCompletePath(Windows.Forms.Application.StartupPath), StringComparison.OrdinalIgnoreCase)) : to_err(success, "プログラムフォルダ直下を指定することはできません。")
        ' The startup folder is compared after both paths are made complete, ignoring case, so a
        ' typed path that differs only in letter case is still rejected.
        If Not success Then Return success

        Return True
    End Function

    ''' <summary>
    ''' Shows the error and moves focus to the first control that ChkFunc marked as invalid inside
    ''' pnlClient.
    ''' </summary>
    Private Sub OnInputErr(ByVal success_p As Boolean, ByVal msg_p As String)
        If Not success_p Then
            MsgBoxR.Show(Me, MBStyle.ERR, msg_p)
            FocusTool.SelectFirstErrorControl(pnlClient)
        End If
    End Sub

    ''' <summary>
    ''' Hidden from the designer's property grid; the value is fixed in the constructor.
    ''' </summary>
    <[ReadOnly](True), Browsable(False)>
    Public ReadOnly Property TdkdHeader As TdkdHeaderInfo
        Get
            Return m_TdkdHeader
        End Get
    End Property

    <[ReadOnly](True), Browsable(False)>
    Public ReadOnly Property TdkdSummary As TdkdSummary
        Get
            Return m_TdkdSummary
        End Get
    End Property

    ''' <summary>
    ''' Empty until OK succeeds.
    ''' </summary>
    <[ReadOnly](True), Browsable(False)>
    Public ReadOnly Property TdkdDataPath As String
        Get
            Return m_TdkdDataPath
        End Get
    End Property

    <[ReadOnly](True), Browsable(False)>
    Public ReadOnly Property ReportPath As String
        Get
            Return m_ReportPath
        End Get
    End Property

End Class
