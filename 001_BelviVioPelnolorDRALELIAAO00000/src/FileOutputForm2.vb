' A modal dialog that collects an output folder for a data file and a report file, then hands the
' resulting paths back to its caller. On construction it reads a default folder from the user
' store and two filename formats from the system store, fills both formats from a header built
' from the user property table, and shows the header details in a grid. OK validates the folder,
' asks the user to confirm that current data will be deleted, and asks again if the data file
' already exists. Only then does it close with DialogResult.OK, and callers should read
' IdktDataPath and ReportPath only after that result.
Imports System.ComponentModel
Imports System.IO
Imports BelviVio.Pelnolor.Libs

Public Class FileOutputForm2

#Region "宣言"

    Private m_DefaultIdktDataDir As String = ""
    Private m_TdkdDataFilenameFormat As String = ""
    Private m_ReportFilenameFormat As String = ""
    Private m_TdkdDataFilename As String = ""
    Private m_ReportFilename As String = ""

    Private m_IdktHeader As IdktHeaderInfo = Nothing
    Private m_IdktDataPath As String = ""
    Private m_ReportPath As String = ""
#End Region

#Region "コンストラクタ(New)／デストラクタ(Finalize)"
    '============================================================================
    '   Sub New
    '   [机能]:    コンストラクタ      
    '   [引数]:   なし      
    '   [戻値]:   なし      
    '============================================================================
    Public Sub New()

        InitializeComponent()
        Me.Icon = My.Resources.icoActivityreports
        Me.Text = My.Application.Info.Title


        CtlFunc.EnumerateControls(Me).ForEach(
                    Sub(c As Control)
                        CtlFunc.SetEnterKeyFocus(c, True)
                    End Sub)


        ' This must run before the String.Format calls below, because those calls use the format
        ' fields this method loads.
        LoadSettingValues()

        ' フォームの初期化
        ' ...................................

        m_IdktHeader = New IdktHeaderInfo(PjData.Usr.T_PROP)
        ' JgyoNo fills placeholder {0} and CreateDate fills {1}, so the configured format string
        ' decides how the date appears in the filename.
        m_TdkdDataFilename = String.Format(m_TdkdDataFilenameFormat,
                                    m_IdktHeader.JgyoNo, m_IdktHeader.CreateDate)
        m_ReportFilename = String.Format(m_ReportFilenameFormat,
                                    m_IdktHeader.JgyoNo, m_IdktHeader.CreateDate)
        SetFileInfo(m_IdktHeader)
    End Sub

    ''' <summary>
    ''' The default output folder comes from the user store, while both filename formats come from
    ''' the system store, each read from its SEC_FILES section.
    ''' </summary>
    Private Sub LoadSettingValues()

        Dim T_PROP As DataTable

        With PjData.Usr
            T_PROP = .T_PROP
            m_DefaultIdktDataDir = DataTableHelpers.TKeyValue.GetValue(T_PROP, UserDataDb.Consts.SEC_FILES,
                                                          UserDataDb.Consts.KEY_DefaultTdkdDataDir)
        End With
        With PjData.Sys
            T_PROP = .T_PROP
            m_TdkdDataFilenameFormat = DataTableHelpers.TKeyValue.GetValue(T_PROP, SystemDataStore.Consts.SEC_FILES,
                                                              SystemDataStore.Consts.KEY_TdkdDataFilenameFormat)
            m_ReportFilenameFormat = DataTableHelpers.TKeyValue.GetValue(T_PROP, SystemDataStore.Consts.SEC_FILES,
                                                              SystemDataStore.Consts.KEY_ReportIdktFilenameFormat)
        End With
    End Sub

    Private Sub SetFileInfo(header As IdktHeaderInfo)

        With dtpFileInfo
            .SetCellText("$IdktDataFilename", m_ReportFilename)
            .SetCellText("$JgyoNo", header.JgyoNo, "d")
            .SetCellText("$IdentNo", header.IdentNo, "d")
            .SetCellText("$CreateDate", header.CreateDate, "yyyy年 M月 d日")
            ' UseN2 is cast to Integer and given a three-section format: positive, negative and
            ' zero. Any nonzero value shows 有 and zero shows 無.
            .SetCellText("$UseN2", CInt(header.UseN2), "'有';'有';'無'")
        End With
        ' The folder box starts at the configured default, which the user may then edit or browse.
        txtIdktDataDir.Text = m_DefaultIdktDataDir

    End Sub

#End Region

#Region "フォームのイベント"

#Region "フォームコントロールのイベント"

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Try

            ' Browsing opens at the completed form of whatever folder is currently typed, not at
            ' the saved default.
            dlgFolder.SelectedPath = IOFunc.GetCompletePath(txtIdktDataDir.Text)
            If FolderBrowserLauncher.ShowFolderBrowser(dlgFolder, Me) = DialogResult.OK Then _
                txtIdktDataDir.Text = dlgFolder.SelectedPath
            ' Focus goes back to the folder box whether the browser was accepted or cancelled.
            txtIdktDataDir.Select()

        Catch ex As Exception
            MsgBoxR.Show(Me, MBStyle.Error, ex.Message)
        End Try
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try

            ' InputCheck has already shown its message and focused the bad control, so this line
            ' simply returns.
            If InputCheck() = False Then
                Exit Sub
            End If
            ' ファイル名＆パスの決定
            '..............................
            Dim msg As String = "ファイル出力すると現在のデータは削除されます。" & vbNewLine & vbNewLine &
                                "ファイル出力を開始してよろしいですか？"

            ' The user must confirm the deletion warning before any path is built.
            If MsgBoxR.Show(Me, MBStyle.YesNo_Question, msg) <> DialogResult.Yes Then Exit Sub

            Dim dirOutput As String = txtIdktDataDir.Text
            ' Both files go in the same chosen folder. Only the data file is checked for an
            ' existing copy; the report path is not tested.
            m_IdktDataPath = IOFunc.GetCompletePath(Path.Combine(dirOutput, m_TdkdDataFilename))
            m_ReportPath = IOFunc.GetCompletePath(Path.Combine(dirOutput, m_ReportFilename))
            If File.Exists(m_IdktDataPath) Then
                msg = String.Format("ファイル '{1}' は{0}既に存在します。上書きしてよろしいですか？",
                                    vbNewLine, Path.GetFileName(m_IdktDataPath))
                If MsgBoxR.Show(Me, MBStyle.WarningYesNo_Question, msg) <> DialogResult.Yes Then Exit Sub
            End If

            ' Setting DialogResult closes the modal form with OK. No file is written in this form.
            Me.DialogResult = DialogResult.OK

        Catch ex As Exception
            MsgBoxR.Show(Me, MBStyle.Error, ex.Message)
        End Try
    End Sub

#End Region

#End Region

#Region "入力チェック"
    '============================================================================
    '   MEMBER: Function InputCheck() As Boolean
    '
    '   [机能]:   入力チェック
    '   [引数]:   なし
    '   [戻値]:   True  = OK
    '============================================================================
    Private Function InputCheck() As Boolean

        Dim IsOK As Boolean = True
        ' Earlier error marks on the panel are cleared first, so only failures from this pass
        ' remain flagged.
        CtlFunc.ClearChildErrors(Me.pnlClient)

        '== エラーメッセージと処理の表示を行う ============
        Dim BadData = Sub(OK As Boolean, msg As String)
                          If OK = False Then
                              MsgBoxR.Show(Me, MBStyle.Error, msg)
                              FocusTool.SelectFirstErrorControl(Me.pnlClient)
                          End If
                      End Sub

        ' The checks run in order and each returns at its first failure, so the user sees at most
        ' one message per click.
        IsOK = IsOK And ChkFunc.EvalText(txtIdktDataDir,
                                         AddressOf StrFunc.HasValue)
        BadData(IsOK, "出力先フォルダが指定されていません。")
        If IsOK = False Then Return IsOK

        IsOK = IsOK And ChkFunc.EvalText(txtIdktDataDir,
                                          Function(s) Directory.Exists(s))
        BadData(IsOK, "出力先フォルダが見つかりません。")
        If IsOK = False Then Return IsOK

        ' The completed paths are compared without regard to case. For example, typing the startup
        ' folder in different letter case still fails this check, but a subfolder of it passes.
        IsOK = IsOK And ChkFunc.EvalText(txtIdktDataDir,
                                          Function(s) Not (String.Equals(IOFunc.GetCompletePath(s), IOFunc.GetCompletePath(Application.StartupPath), StringComparison.OrdinalIgnoreCase)))
        BadData(IsOK, "プログラムフォルダ直下を指定することはできません。")
        If IsOK = False Then Return IsOK

        '-----------------------------------------------------------------------
        Return True

    End Function

#End Region

    ''' <summary>
    ''' These read-only properties expose the header and the two paths to the caller, and they are
    ''' hidden from the designer's property grid.
    ''' </summary>
    <Browsable(False), [ReadOnly](True)>
    Public ReadOnly Property IdktHeader As IdktHeaderInfo
        Get
            Return m_IdktHeader
        End Get
    End Property
    <Browsable(False), [ReadOnly](True)>
    Public ReadOnly Property IdktDataPath As String
        Get
            Return m_IdktDataPath
        End Get
    End Property
    <Browsable(False), [ReadOnly](True)>
    Public ReadOnly Property ReportPath As String
        Get
            Return m_ReportPath
        End Get
    End Property
End Class
