' Hosts the application's screens in pnlClient and serves as the IMainForm for messages, caption
' and status bar. On first show it either opens both data sources and loads MainMenuForm, or, when
' Shift, Ctrl and Alt are all held, loads MaintenanceForm. Closing asks for confirmation, then
' saves the layout and releases the contents and data.
Imports BelviVio.Pelnolor.Libs

Public Class FmMain
    Implements IMainForm

    Private m_Message As HMessageBarController

    ''' <summary>
    ''' This is set only by a failed startup, so that close skips the confirmation dialogs.
    ''' </summary>
    Private m_ForceClose As Boolean = False

#Region " フォーム処理 "

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()

        Me.InitializeComponent()

        Me.Icon = My.Resources.icoActivityreports
        Me.Text = My.Application.Info.Title
        Me.m_Message = New HMessageBarController(msgMessage)
        Me.m_Message.ClearMessages()
    End Sub

    ''' <summary>
    ''' フォーム ロード処理
    ''' </summary>
    ''' <param name="sender">イベント ソース。</param>
    ''' <param name="e">イベント引数。</param>
    Private Sub FmMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' レイアウト読込
        PjFunc.LoadFormLayout(Me)
    End Sub

    ''' <summary>
    ''' フォーム 初期表示［タスク］
    ''' </summary>
    ''' <param name="sender">イベント ソース。</param>
    ''' <param name="e">イベント引数。</param>
    Private Sub FmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The mask keeps only these three modifiers, so the normal path runs unless all three are
        ' held together. Shift and Ctrl alone still start normally.
        If (WinApiFunc.GetModifierKeys() And (Keys.Shift Or Keys.Control Or Keys.Alt)) <> (Keys.Shift Or Keys.Control Or Keys.Alt) Then
            Try
                m_Message.SetMessage(HMessage.S001, HMessageInfo.N_CNC, "開始しています...")

                PjData.OpenDSys()
                PjData.OpenDUsr()

                With pnlClient
                    .ShowContent(GetType(MainMenuForm), True, False, Nothing)
                End With

            Catch ex As Exception
                ' On any startup failure the error is logged, the user data is closed and the
                ' message is shown, and the window then closes without a prompt.
                My.Application.WriteErrorLog(ex, "FmMain_Shown")
                PjData.CloseDUsr()
                MsgBoxR.Show(Nothing, MBStyle.Error_OK, ex.Message)
                m_ForceClose = True
                Me.Close()
            End Try
        Else
            pnlClient.ShowContent(GetType(MaintenanceForm), True, False, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' フォーム クローズ前
    ''' </summary>
    ''' <param name="sender">イベント ソース。</param>
    ''' <param name="e">イベント引数。</param>
    Private Sub FmMain_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        e.Cancel = False
        ' Only a UserClosing reason without m_ForceClose prompts. Any other reason goes straight
        ' to cleanup.
        If e.CloseReason = CloseReason.UserClosing AndAlso m_ForceClose = False Then
            If pnlClient.GetIsDirties() Then
                ' {1} is the title and {0} a line break, so the title ends the first line.
                Dim msg As String = String.Format("未登録のデータがありますが、{1}を{0}終了してよろしいですか？", ControlChars.NewLine, PjConsts.APPTITLE)
                e.Cancel = (MsgBoxR.Show(Me, MBStyle.Warning_Yes_No, msg) <> System.Windows.Forms.DialogResult.Yes)
            Else
                Dim msg As String = PjConsts.APPTITLE & "を終了します。"
                e.Cancel = (MsgBoxR.Show(Me, MBStyle.Information_OK_Cancel, msg) <> System.Windows.Forms.DialogResult.OK)
            End If
        End If

        If e.Cancel Then
            Return
        End If

        ' This runs only once closing goes ahead, and Finally disposes BtLock even if saving or
        ' unloading throws.
        Try

            ' レイアウト格納
            PjFunc.StoreFormLayout(Me)

            pnlClient.UnloadAllContents()

            PjData.CloseDUsr()
        Finally
            PjData.BtLock.Dispose()
        End Try
    End Sub

#End Region

#Region " IMainForm "

    ''' <summary>
    ''' FmMain_Shown reaches this through Me.Close after a failed start, and it raises FormClosing.
    ''' </summary>
    Public Sub Close() Implements IMainForm.Close
        MyBase.Close()
    End Sub

    Public Sub RefreshStatusBar() Implements IMainForm.RefreshStatusBar
        Me.ctnStatus.Refresh()
    End Sub

    Public Sub SetCaption(caption_p As String) Implements IMainForm.SetCaption
        Me.Text = caption_p
    End Sub

    <System.ComponentModel.ReadOnly(True), System.ComponentModel.Browsable(False)>
    Public ReadOnly Property Message As BelviVio.Pelnolor.Libs.IHMessageController Implements IMainForm.Message
        Get
            Return Me.m_Message
        End Get
    End Property

    <System.ComponentModel.ReadOnly(True), System.ComponentModel.Browsable(False)>
    Public ReadOnly Property Marquee As BelviVio.Pelnolor.Libs.IMarqueeController Implements IMainForm.Marquee
        Get
            Return msgMessage
        End Get
    End Property

#End Region

End Class
