' An environment-settings screen that hosts three tab pages in pnlClient: business-office
' information, maintenance, and about. Switching tabs goes through TabPanelManager events, which
' load the selected tab's ContentType into the panel. Load must run before registration, because
' it takes the m_JgyoData snapshot that registration compares against. Registration runs every
' IChildPage in the panel through an input check, a confirmation and ProcessOK. It then refreshes
' project data, rebuilds a second snapshot and writes a report comparing the two. Back and a
' successful registration both return through GotoBackContent to the screen that opened this one.
Imports BelviVio.Pelnolor.Libs

Public Class EnvironmentSettingsForm
    Inherits Controls.UserForm
    Implements ITabSelector

    ''' <summary>戻るボタン操作なら真 [戻る] [登録]の重複クリック制御用</summary>
    Private m_GoBack As Boolean

    ''' <summary>事業所データ(編集後)</summary>
    Private m_JgyoData As JgyoDataInfo
    ''' <summary>事業所データ(編集前)</summary>
    Private m_JgyoData_Edit As JgyoDataInfo
    ''' <summary>報告書ファイル名書式</summary>
    Private m_ReportFilenameFormat As String
    ''' <summary>報告書ファイル名</summary>
    Private m_ReportFilename As String
    ''' <summary>報告書出力先(フルパス)</summary>
    Private m_ReportPath As String

#Region "アクセサ"
    Private WithEvents m_TabManager As TabPanelManager
#End Region

#Region "コンストラクタ"

    Public Sub New()
        InitializeComponent()

        ' タブと表示するコンテントの対応
        m_TabManager = New TabPanelManager(tlpTabs)
        tabJgyo.ContentType = GetType(JgyoInfoPage)
        tabMtn.ContentType = GetType(EnvironmentSettingsForm2)
        tabAbout.ContentType = GetType(AboutForm)
        ' Runs after every tab has its ContentType set. ActiveTabChanging also cancels any switch
        ' to a tab whose ContentType is Nothing.
        m_TabManager.InitializeTabs()

        ' タブ送り
        Me.ShortcutKeys.Add(Keys.Control Or Keys.Tab, AddressOf ITabSelector_SelectNextTab, Nothing)
        ' Ctrl+Tab moves forward and Ctrl+Shift+Tab moves back, both through the same ITabSelector
        ' methods the interface exposes.
        Me.ShortcutKeys.Add(Keys.Control Or Keys.Shift Or Keys.Tab, AddressOf ITabSelector_SelectPrevTab, Nothing)
    End Sub

#End Region

#Region "オーバーライド"

    Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
        MyBase.ScaleControl(factor, specified)
        ' Toolbar buttons are rescaled with the same factor as the form, so the toolbar follows
        ' DPI scaling.
        PjFunc.ScaleToolStripButtons(tbStandard, factor, specified)
    End Sub

    Private Sub UserForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        m_TabManager.SelectFirstTab()
        ' This snapshot is taken once, before any page is edited. Registration compares it with
        ' the numbers on screen and passes it to ReportJgyo.Execute as the earlier state.
        m_JgyoData = New JgyoDataInfo(PjData.Usr.T_PROP)  '事業所データを用意

    End Sub

    Public Overrides Sub Showing()
        MyBase.Showing()

        'フラグクリア
        m_GoBack = False

    End Sub

    Public Overrides Function QueryCloseDirty() As Libs.UserContents.CloseQueryState
        Dim flag As Libs.UserContents.CloseQueryState = MyBase.QueryCloseDirty()

        ' Def_Button2 makes No the default. Answering No adds Cancel with Or, so flags already set
        ' by the base class are kept.
        If Not PjFunc.QueryMessage(MBStyle.Btn_YesNo Or MBStyle.Ico_Exclamation Or MBStyle.Def_Button2, "入力中の情報は破棄されます。よろしいですか？") Then
            'フラグにキャンセル要求を追加
            flag = flag Or Libs.UserContents.CloseQueryState.Cancel
        End If

        Return flag
    End Function

    ''' <summary>
    ''' 未登録データを検出する
    ''' </summary>
    ''' <returns></returns>
    Public Overrides Function GetIsDirty() As Boolean
        ' Dirty state comes entirely from the pages currently loaded in pnlClient.
        Return pnlClient.GetIsDirties()
    End Function

#End Region

#Region "タブ送り機構"
    ''' <summary>
    ''' クリックされたTAB(タイトルエリア)に入力フォーカス(アクティブコントロール)を移動
    ''' </summary>
    Private Sub tab_MouseDown(sender As Object, e As MouseEventArgs) Handles tabJgyo.MouseDown, tabMtn.MouseDown, tabAbout.MouseDown
        ' A mouse press on a tab's title area activates that tab, which raises ActiveTabChanging
        ' and then ActiveTabChanged.
        m_TabManager.SetActiveTab(DirectCast(sender, Controls.TabPanel))
    End Sub

    ''' <summary>
    ''' タブのアクティブ化
    ''' </summary>
    Private Sub m_TabManager_PresentTabSelected(sender As Object, e As TabEventArgs) Handles m_TabManager.PresentTabSelected
        With e.Tab
            .BackColor = .SelectedBackColor
            .ForeColor = .SelectedForeColor
            .Padding = .SelectedPadding
            .Cursor = Cursors.Default
        End With
    End Sub

    ''' <summary>
    ''' タブの非アクティブ化
    ''' </summary>
    Private Sub m_TabManager_PresentTabDeselected(sender As Object, e As TabEventArgs) Handles m_TabManager.PresentTabDeselected
        With e.Tab
            ' A tab with no deselected colour of its own falls back to the project's inactive-tab
            ' colours.
            .BackColor = If(Not .DeselectedBackColor.IsEmpty, .DeselectedBackColor, PjColors.TAB_INACTIVE_BACK)
            .ForeColor = If(Not .DeselectedForeColor.IsEmpty, .DeselectedForeColor, PjColors.TAB_INACTIVE_FORE)
            .Padding = .DeselectedPadding
            .Cursor = Cursors.Hand
        End With
    End Sub

    ''' <summary>
    ''' タブを変更する直前に発生
    ''' </summary>
    Private Sub m_TabManager_ActiveTabChanging(sender As Object, e As TabCancelEventArgs) Handles m_TabManager.ActiveTabChanging
        ' The switch is cancelled here, so ActiveTabChanged should not see a tab without content;
        ' the exception below guards that rule.
        If DirectCast(e.Tab, Controls.TabPanel).ContentType Is Nothing Then
            'ContentTypeがないタブはキャンセル
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' タブを変更後に発生
    ''' </summary>
    Private Sub m_TabManager_ActiveTabChanged(sender As Object, e As TabEventArgs) Handles m_TabManager.ActiveTabChanged
        Dim contentType As Type = e.Tab.ContentType

        If contentType Is Nothing Then
            Throw New InvalidOperationException("タブのContentTypeが未設定")
        End If

        Dim param = Nothing
        ' The page is shown in pnlClient with an empty parameter.
        pnlClient.ShowContent(contentType, True, False, param)
    End Sub

    ''' <summary>次のタブに切り換える</summary>
    Private Sub ITabSelector_SelectNextTab() Implements ITabSelector.SelectNextTab
        m_TabManager.SelectNextTab()
    End Sub

    ''' <summary>前のタブに切り換える</summary>
    Private Sub ITabSelector_SelectPrevTab() Implements ITabSelector.SelectPrevTab
        m_TabManager.SelectPrevTab()
    End Sub

#End Region

#Region "基本ボタン"

    ''' <summary>
    ''' 戻る
    ''' </summary>
    Private Sub btnStdBack_Click(sender As Object, e As EventArgs) Handles btnStdBack.Click
        Message.ClearMessages()

        Try
            'すべてのコンテントへ通知
            pnlClient.Controls.OfType(Of IChildPage)().ForEach(Sub(p) p.ProcessCancel())

        Catch ex As Exception
            ' A failure in any page is reported, but the screen still closes, because
            ' GotoBackContent sits outside the Try.
            Call Message.ShowExceptionMessageBox(ex)
        End Try

        'このコンテントを閉じる
        GotoBackContent()
    End Sub

    ''' <summary>
    ''' 登録
    ''' </summary>
    Private Sub btnStdRegist_Click(sender As Object, e As EventArgs) Handles btnStdRegist.Click
        Dim w_Sys_T_PROP As DataTable

        Try
            '戻る・登録の重複クリック制御を無くす
            Using New HoldToolStripItem(DirectCast(sender, ToolStripItem))
                'メッセージクリア
                Message.ClearMessages()

                '未入力チェック
                Dim qAll = Function() pnlClient.Controls.OfType(Of IChildPage)()
                ' InputCheck is the left operand of AndAlso, so every page runs its check. Only
                ' the first failing page, in panel order, is kept.
                Dim firstError As IChildPage = Nothing
                Dim jgyo_no = String.Empty  '画面上の事業所番号
                Dim houjin_no = String.Empty '画面上の法人番号
                ' If several pages return a number, the last non-empty one wins. Pages that return
                ' an empty string leave the value unchanged.
                For Each p In qAll()
                    If Not p.InputCheck() AndAlso firstError Is Nothing Then
                        '最初の未入力エラー
                        firstError = p
                    End If

                    'コンテント上の事業所番号を取得 (持たないページは空文字)
                    If p.GetJgyoNo() <> "" Then jgyo_no = p.GetJgyoNo()

                    'コンテント上の法人番号を取得
                    If p.GetHoujinNo() <> "" Then houjin_no = p.GetHoujinNo()

                Next

                ' The failing page's tab is activated and its first error control is focused
                ' before the message appears, so the user lands on the error.
                If firstError IsNot Nothing Then
                    '未入力の項目があった場合

                    'コンテントへ伝達
                    m_TabManager.SetActiveContent(firstError.GetType())

                    'コントロールへ伝達
                    FocusTool.SelectFirstErrorControl(TryCast(firstError, Control))   'フォーカスと文字色

                    'メッセージ表示
                    ShowMessageBox(Message, HMessage.Inf, HMessageInfo.Data, firstError.ErrorMessage)
                    Exit Sub
                End If

                '画面上に変更があるか？
                If Not Me.GetIsDirty() Then
                    ' Nothing was edited, so registration stops without notifying any page.
                    ShowMessageBox(Message, HMessage.Inf, HMessageInfo.Information, "情報が変更されていないため、登録の必要はありません。")
                    Exit Sub
                End If

                ' This flag chooses between the strong warning dialog and the plain confirmation.
                Dim _fault_press As Boolean = False

                ' An office number of "0" in the snapshot skips the comparison. For example, a
                ' snapshot of 0 and a screen value of "123" leave the flag False.
                If Not m_JgyoData.JgyoNo.ToString() = "0" Then
                    '取得していた事業所番号と画面上の事業所が異なっていれば
                    If Not m_JgyoData.JgyoNo.ToString() = jgyo_no Then
                        _fault_press = True
                    End If
                End If

                ' Order matters here. When the snapshot has no corporation number, this branch
                ' clears the flag even if the office number differed. Otherwise it can only set
                ' the flag.
                If m_JgyoData.HoujinNo Is Nothing Then
                    _fault_press = False
                Else
                    '取得していた法人番号と画面上の法人番号が異なっていれば
                    If Not m_JgyoData.HoujinNo.ToString() = houjin_no Then
                        _fault_press = True
                    End If
                End If

                ' Changed office or corporation numbers get a Yes/No question with No as the
                ' default. Any other answer ends registration before pages are saved.
                If _fault_press Then
                    '事業所番号変更時、警告質問

                    Dim confirmMessage As String = "事業所番号または法人番号が変更されています。" + Environment.NewLine +
                                            "（本当に問題がないか確認してください。）" + Environment.NewLine +
                                            Environment.NewLine +
                                            "情報変更してもよろしいですか？"

                    ' The dialog is owned by this form, so it stays above it.
                    Dim res As DialogResult = MsgBoxR.Show(Me, MBStyle.Btn_YesNo Or MBStyle.Ico_Question Or MBStyle.Def_Button2,
                                                           confirmMessage)

                    If res <> DialogResult.Yes Then Exit Sub

                Else
                    ' Cancel here ends registration with nothing saved.
                    If Not PjFunc.QueryMessage(MBStyle.Btn_OKCancel Or MBStyle.Ico_Information, "変更されている情報を登録します。") Then Exit Sub

                End If

                '----------------------------------------
                'すべてのコンテントへ通知
                qAll().ForEach(Sub(p) p.ProcessOK())

                ' These input forms are unloaded only after every page has run ProcessOK, so they
                ' are not kept open across the settings change.
                Owner.UnloadContentFromType(GetType(IndividualInputForm))
                Owner.UnloadContentFromType(GetType(ListInputForm))

                '----------------------------------------
                'データ再誓約による環境情報の更新
                PjData.RefreshUseN2()

                '事業所書式の書き込み処理------------------------------------------------------>

                '事業所データを取得(全体書式日付確認用)
                ' ※プロジェクトデータの表示用テーブルプロジェクトデータの更新時間一時保存用
                '   プロジェクトデータ一時保存用
                m_JgyoData_Edit = New JgyoDataInfo(PjData.Usr.T_PROP)

                'システムデータテーブルより帳票ファイル設定情報を読み込み
                w_Sys_T_PROP = PjData.Sys.T_PROP

                'ファイル名書式の取得
                m_ReportFilenameFormat = DataTableHelpers.TKeyValue.GetValue(w_Sys_T_PROP, SystemDataStore.Consts.SEC_FILES, SystemDataStore.Consts.KEY_ReportJgyoFilenameFormat)

                'ファイル名保存
                m_ReportFilename = String.Format(m_ReportFilenameFormat, m_JgyoData_Edit.JgyoNo, m_JgyoData_Edit.CreateDate)

                'ファイルのフルパス取得
                m_ReportPath = IOFunc.GetCompletePath(System.IO.Path.Combine(".\_FILES", m_ReportFilename))

                '事業所情報に変更があればファイル書き込み
                If ReportJgyo.Execute(m_JgyoData, m_JgyoData_Edit, PjPath.GetReportJgyoTemplatePath(), m_ReportPath) Then
                    '帯票の書き込みに成功した場合

                    'Identを加算
                    PjData.Usr.IncrementIdentNo()

                    'ファイルを開く
                    ShellFunc.OpenWithExplorer(m_ReportPath)
                End If

                '<-----------------------------------------------------------------------------

                'メッセージ表示
                Message.SetMessage(HMessage.Inf, HMessageInfo.Information, "環境設定を登録しました。")

                '登録完了後この画面を閉じる
                GotoBackContent()
            End Using

        Catch ex As Exception
            ' Any failure during registration is shown in a message box. The screen then stays
            ' open, because GotoBackContent is skipped.
            Call Message.ShowExceptionMessageBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 後に戻す
    ''' </summary>
    Private Sub GotoBackContent()
        '呼び出し元画面の表示
        m_GoBack = True

        ' PrevContentType is the screen that opened this one. It is shown again whether the user
        ' pressed Back or registration succeeded.
        Dim cntTp As Type = PrevContentType
        Owner.ShowContent(cntTp, True, True, Nothing)

    End Sub

#End Region

End Class
