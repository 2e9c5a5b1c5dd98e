' Runs a two-stage import dialog. The user picks a file, Confirm reads its header and per-code
' counts through the current data format and shows them, and OK asks a Yes/No question and then
' closes the dialog with the chosen path and clear-data flag. ControlEnabled switches between the
' input stage and the confirmed stage by holding and releasing controls. Cancel either steps back
' to input or closes the dialog. Callers read TdkdDataPath and ClearData after an OK result;
' otherwise both keep their defaults.
Imports BelviVio.Pelnolor.Libs
Imports BelviVio.Pelnolor.Libs.Controls
Imports BelviVio.Pelnolor.Libs.Extension_Collection
Imports BelviVio.Pelnolor.Libs.Extension_IEnumerable
Imports BelviVio.Pelnolor.Libs.Extension_String
Imports BelviVio.Pelnolor.Libs.IOFunc
Imports BelviVio.Pelnolor.Libs.StrFunc
Imports BelviVio.Pelnolor.Libs.ChkFunc
Imports BelviVio.Pelnolor.Libs.CtlFunc
Imports BelviVio.Pelnolor.Libs.WinApiFunc
Imports BelviVio.Pelnolor.Libs.FocusTool
Imports BelviVio.Pelnolor.Libs.MsgBoxR
Imports System.IO

Public Class FileImportDialog

#Region "----------- 宣言 -----------"

    ''' <summary>
    ''' Directory read from the user settings table; the browse dialog starts here while the path
    ''' box is empty.
    ''' </summary>
    Private m_DefaultTdkdDataDir As String = ""

    ''' <summary>
    ''' Set only when the user answers Yes in btnOK_Click, so these stay "" and False on any other
    ''' outcome.
    ''' </summary>
    Private m_TdkdDataPath As String = ""
    Private m_ClearData As Boolean = False

#End Region

#Region "----------- コンストラクタ -----------"

    ''' <summary>
    ''' Enter-key focus is applied to every control, and the summary cells whose keys start with "$"
    ''' are cleared before the settings are loaded.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        Icon = My.Resources.icoActivityreports
        Text = My.Application.Info.Title

        '# 設定
        EnumerateControls(Me) _
                .ForEach(Sub(c) SetEnterKeyFocus(c, True))

        '# [届出情報] 項目のコントロールクリア
        DtpClearAllKeyTexts(dtpTdkdSummary, "^\$")

        '# プロパティファイルの読み込み
        LoadSettingValues()

    End Sub

    ''' <summary>
    ''' Starts the form in the input stage: file path empty and OK held.
    ''' </summary>
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        '# Enabled設定
        ControlEnabled(True)
    End Sub

    Private Sub LoadSettingValues()

        Dim tUsrSettings = PjData.Usr.T_PROP
        m_DefaultTdkdDataDir = DataTableHelpers.TKeyValue.GetValue(tUsrSettings, UserDataDb.Consts.SEC_FILES, UserDataDb.Consts.KEY_DefaultTdkdDataDir)

    End Sub

#End Region

#Region "----------- イベント -----------"

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Try

            '# 現在入力されているパスを初期値に設定
            dlgOpen.InitialDirectory = If(
                    String.IsNullOrEmpty(txtTdkdDataPath.Text),
                    GetCompletePath(m_DefaultTdkdDataDir),
                    Path.GetDirectoryName(txtTdkdDataPath.Text))
            dlgOpen.FileName = txtTdkdDataPath.Text

            ' The path box changes only on OK, so cancelling the file dialog keeps the previous
            ' text.
            If (dlgOpen.ShowDialog(Me) = DialogResult.OK) Then
                txtTdkdDataPath.Text = dlgOpen.FileName
            End If

            '# 再選択
            txtTdkdDataPath.Select()

        Catch ex As Exception
            ' Any exception while preparing the dialog, for example from an unusable path in the
            ' text box, is reported instead of propagating.
            MsgBoxR.Show(Me, MBStyle.ShowError, ex.Message)
        End Try
    End Sub

    Private Sub btnConfirm_Click(sender As Object, e As EventArgs) Handles btnConfirm.Click

        ' Finally restores the cursor even when the input check exits early, because Exit Sub
        ' inside Try still runs Finally.
        Cursor.Current = Cursors.WaitCursor

        Try
            '#---- 入力チェック ----
            If Not ConfirmInputCheck() Then Exit Sub

            '# 画面表示
            Dim tdkd As ITdkdDataFormat = PjData.GetTdkdDataFormat_Current()
            ' The header is read and shown before the summary. If either read throws,
            ' ControlEnabled(False) is skipped and the dialog stays in the input stage.
            Dim header As TdkdHeaderInfo = tdkd.GetHeader(txtTdkdDataPath.Text)
            SetFileInfo(header)
            Dim tdkdSummary As TdkdSummary = tdkd.GetSummary(txtTdkdDataPath.Text)
            SetTdkdSummary(tdkdSummary)

            ControlEnabled(False)


        Catch ex As Exception
            MsgBoxR.Show(Me, MBStyle.ShowError, ex.Message)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        '# 事前確認

        If chkClearData.Checked AndAlso PjData.Usr.T_TDKD.Rows.Count > 0 Then
            Dim msgFmt As String = "現在のデータを削除してファイルを取り込みます。{0}よろしいですか？"
            If MsgBoxR.Show(Me, MBStyle.Warning_YesNo, String.Format(msgFmt, vbCrLf)) <> DialogResult.Yes Then Exit Sub
        Else
            Dim msgFmt As String = "ファイルを取り込みます。{0}よろしいですか？"
            If MsgBoxR.Show(Me, MBStyle.Question_YesNo, String.Format(msgFmt, vbCrLf)) <> DialogResult.Yes Then Exit Sub
        End If

        ' The results are copied only after a Yes, and setting DialogResult then closes the modal
        ' dialog.
        m_TdkdDataPath = txtTdkdDataPath.Text
        m_ClearData = chkClearData.Checked

        DialogResult = DialogResult.OK

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        ' A held Confirm button means the dialog is in the confirmed stage, so Cancel returns to
        ' input instead of closing. It pauses briefly and calls DropUIMessages before the dialog
        ' continues.
        If IsHold(btnConfirm) Then
            ControlEnabled(True)
            System.Threading.Thread.Sleep(200)
            DropUIMessages()
        Else
            DialogResult = DialogResult.Cancel
        End If

    End Sub

#End Region

#Region "---------- 画面入力（イベント処理）関連 ----------"

    ''' <summary>
    ''' True selects the input stage and False selects the confirmed stage. Confirm and OK are
    ''' always in opposite hold states, so only one of them can be used at a time.
    ''' </summary>
    Private Sub ControlEnabled(ByVal confirmEnabled As Boolean)

        '# 処理モード（確認モード　⇔　更新モード）に従って、コントロールの入力可否を設定
        If (confirmEnabled) Then
            '# 有効--------------
            EnumerateControls(dtpFileInfo).ForEach(Sub(c) SetHold(c, Not confirmEnabled))

            SetHold(btnConfirm, False)  '# [確認] ボタンは可

            SetHold(btnOK, True)
            UnknownFileInfo()
            UnknownTdkdSummary()

            ' Going back to input also discards the previously confirmed path and shows
            ' placeholders, so OK can never act on stale values.
            txtTdkdDataPath.Text = ""
            txtTdkdDataPath.Select()

        Else
            EnumerateControls(dtpFileInfo).ForEach(Sub(c) SetHold(c, Not confirmEnabled))
            SetHold(btnOK, False)
            btnOK.Select()
            SetHold(btnConfirm, True)
        End If

        '# 一部項目が可
        chkClearData.Enabled = True

    End Sub

    '---- ファイル情報クリア ----

    Private Sub UnknownFileInfo()
        With dtpFileInfo
            .SetCellText("$JgyoNo", "－")
            .SetCellText("$IdentNo", "－")
            .SetCellText("$CreateDate", "－")
            .SetCellText("$UseN2", "－")
        End With
    End Sub

    Private Sub UnknownTdkdSummary()

        ' These five codes must match the ones used in SetTdkdSummary, because both write the same
        ' cell keys.
        For Each code In New String() {"A10", "A40", "A31", "A32", "A20"}
            Dim key = "$" & code
            dtpTdkdSummary.SetCellText(key, "－")
        Next

        dtpTdkdSummary.SetCellText("$Total", "－")

    End Sub

    '---- ファイル情報表示 ----

    Private Sub SetFileInfo(ByVal header As TdkdHeaderInfo)

        With dtpFileInfo
            .SetCellText("$JgyoNo", header.JgyoNo, "d")
            .SetCellText("$IdentNo", header.IdentNo, "d")
            .SetCellText("$CreateDate", header.CreateDate, "yyyy年 M月 d日")
            ' With three format sections, any nonzero value, positive or negative (VB's CInt(True)
            ' is -1), shows 有, and zero shows 無.
            .SetCellText("$UseN2", CInt(header.UseN2), "'有';'有';'無'")
        End With

    End Sub

    '---- 届出情報表示 ----

    Private Sub SetTdkdSummary(summary As TdkdSummary)

        For Each code In New String() {"A10", "A40", "A31", "A32", "A20"}
            Dim key = "$" & code
            ' The n0 format adds group separators and no decimals, so 1234 is shown as "1,234 件".
            dtpTdkdSummary.SetCellText(key, String.Format("{0:n0} 件", summary.Items.GetValueOrDefault(code)))
        Next

        '# 合計
        dtpTdkdSummary.SetCellText("$Total", String.Format("{0:n0} 件", summary.TotalCount))

    End Sub

#End Region

#Region "---------- 外部入力値チェック ----------"

#Region "確認時"

    Private Function ConfirmInputCheck() As Boolean
        Dim result As Boolean = True

        ' Error marks from an earlier attempt are cleared first, so only the current failure is
        ' flagged.
        ClearChildErrors(pnlClient)

        Dim doWithShowError As Action(Of Boolean, String) =
            Sub(success_p, msg_p)
                If Not success_p Then
                    MsgBoxR.Show(Me, MBStyle.ShowError, msg_p)
                    SelectFirstErrorControl(pnlClient)
                End If
            End Sub

        '---- ファイル名 ----
        result = result And
            EvalText(txtTdkdDataPath, AddressOf HasValue)
        doWithShowError(result, "ファイルが指定されていません。")
        If Not result Then Return result

        result = result And
            EvalText(txtTdkdDataPath, Function(s) File.Exists(s))
        doWithShowError(result, "ファイルが見つかりません。")
        If Not result Then Return result

        Return result
    End Function

#End Region

#End Region

#Region "----------- プロパティ -----------"

    ''' <summary>
    ''' [適用届出データパス] を取得
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(True)>
    <System.ComponentModel.Browsable(False)>
    Public ReadOnly Property TdkdDataPath As String
        Get
            Return m_TdkdDataPath
        End Get
    End Property

    ''' <summary>
    ''' [既存データ削除] を取得
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(True)>
    <System.ComponentModel.Browsable(False)>
    Public ReadOnly Property ClearData As Boolean
        Get
            Return m_ClearData
        End Get
    End Property

#End Region

End Class
