' A maintenance screen that fills a table with the product, OS, data-format, program and data-file
' versions, and offers buttons to reset or compact the stored data. Loading the form and each
' reset both go through LoadValues, which reads each data file's version and writes it into named
' cells, so the display follows what is on disk. Both resets need two Yes answers before calling
' PjData. Compacting asks once and keeps the user data open only while the vacuum runs. Exceptions
' in the button handlers are shown in a message box rather than passed on.
Imports BelviVio.Pelnolor.DRALELIA.AO00000.Controls.ControlExtension
Imports BelviVio.Pelnolor.Libs
Imports BelviVio.Pelnolor.Libs.Controls
Imports BelviVio.Pelnolor.Libs.Controls.ToolStripExtension

Public Class MaintenanceForm
    Public Sub New()
        Me.InitializeComponent()
        '-------------------------------
        ' ショートカットキー
        '-------------------------------
        Me.ShortcutKeys.Add(Keys.F1, btnStdExit, Nothing)
        ' F10 is bound to an empty lambda, so pressing it does nothing here.
        Me.ShortcutKeys.Add(Keys.F10, Sub()
                                      End Sub, Nothing)
        ' Ctrl+Shift+Alt+U runs ShowInitDUsrButton, which reveals the user-data reset button.
        Me.ShortcutKeys.Add(Keys.Shift Or Keys.Control Or Keys.Alt Or Keys.U, AddressOf Me.ShowInitDUsrButton, Nothing)
    End Sub

    Protected Overrides Sub ScaleControl(ByVal factor As SizeF, ByVal specified As BoundsSpecified)
        MyBase.ScaleControl(factor, specified)
        ' After the base scaling, the toolbar buttons are rescaled by the same factor so they keep
        ' pace with the other controls.
        Me.tbStandard.ScaleToolStripButtons(factor, specified)
    End Sub

    Private Sub UserForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.LoadValues()
    End Sub

    Public Overrides Sub Showing()
        MyBase.Showing()
        ' Clears any pending messages each time the screen is shown.
        Message.ClearMessages()
    End Sub

#Region "標準フッター"
    Private Sub btnStdExit_Click(sender As Object, e As EventArgs) Handles btnStdExit.Click
        Try
            ' FindForm returns the window hosting this control, so that window is what gets
            ' closed.
            Me.FindForm().Close()
        Catch ex As Exception
            Message.ShowExceptionMessageBox(ex)
        End Try
    End Sub
#End Region

#Region "イベント"

    Private Sub btnInitDUsr_Click(sender As Object, e As EventArgs) Handles btnInitDUsr.Click
        Try
            Dim TIT As String

            TIT = "ユーザーデータを初期化します。よろしいですか？{0}（元には戻せません）"
            ' Any answer other than Yes to either prompt exits before data is touched; {0} takes
            ' vbCrLf as a line break.
            If MsgBoxR.Show(Me.FindForm, MBStyle.BtnYN_MsgHNo, TIT, vbCrLf) <> DialogResult.Yes Then
                Exit Sub
            End If

            TIT = "データは全て初期化されます。{0}本当によろしいですか？"
            If MsgBoxR.Show(Me.FindForm, MBStyle.BtnYN_MsgHNo, TIT, vbCrLf) <> DialogResult.Yes Then
                Exit Sub
            End If

            ' overwrite:=True overwrites the existing user data file. The values are then
            ' reloaded so the version cells show the new file.
            PjData.CreateDUsr(overwrite:=True)
            Me.LoadValues()
            MsgBoxR.Show(Me.FindForm, MBStyle.Info_Msg, "ユーザーデータを初期化しました。")

        Catch ex As Exception
            Message.ShowExceptionMessageBox(ex)
        End Try
    End Sub

    Private Sub btnVacuumDUsr_Click(sender As Object, e As EventArgs) Handles btnVacuumDUsr.Click
        Try
            Dim TIT As String
            '-----------------------------------------------------------------------------------DB最適化
            TIT = "ユーザーデータを整理して最適化します。{0}よろしいですか？"
            If MsgBoxR.Show(Me.FindForm, MBStyle.BtnYN_Q_MsgHNo, TIT, vbCrLf) <> DialogResult.Yes Then
                Exit Sub
            End If

            PjData.OpenDUsr()
            Try
                Dim Result As Integer = PjData.Usr.ExecuteVacuum(True)
                MsgBoxR.Show(Me.FindForm, MBStyle.Info_Msg, "ユーザーデータを整理して最適化しました。")
            Finally
                ' The user data is closed even if the vacuum throws, and the outer Catch then
                ' reports the error.
                PjData.CloseDUsr()
            End Try

        Catch ex As Exception
            Message.ShowExceptionMessageBox(ex)
        End Try
    End Sub

    Private Sub btnInitDSys_Click(sender As Object, e As EventArgs) Handles btnInitDSys.Click
        Try
            Dim TIT As String

            TIT = "システムデータを初期化します。よろしいですか？{0}（元には戻せません）"
            If MsgBoxR.Show(Me.FindForm, MBStyle.BtnYN_MsgHNo, TIT, vbCrLf) <> DialogResult.Yes Then
                Exit Sub
            End If

            TIT = "データは全て初期化されます。{0}本当によろしいですか？"
            If MsgBoxR.Show(Me.FindForm, MBStyle.BtnYN_MsgHNo, TIT, vbCrLf) <> DialogResult.Yes Then
                Exit Sub
            End If

            PjData.CreateDSys()
            ' Reloading updates the system-data version cell to match the recreated file.
            Me.LoadValues()
            MsgBoxR.Show(Me.FindForm, MBStyle.Info_Msg, "システムデータを初期化しました。")

        Catch ex As Exception
            Message.ShowExceptionMessageBox(ex)
        End Try
    End Sub

#End Region

#Region "イベント関数"
    Private Sub LoadValues()
        Dim pgmver As String = "ver. " & My.Application.Info.Version.ToString(3)

        Dim DSysVersion As String = GetDSysVersion()
        Dim DUsrVersion As String = GetDUsrVersion()

        With dtpMtn
            .SetCellText("$ProductTitle", My.Application.Info.Title)
            .SetCellText("$OSVer", OSFunc.GetWindowsVersion().ToString())
            ' "d2" pads to two digits, so a format version of 5 shows as "05".
            .SetCellText("$TdkdFormatVersion", PjData.GetTdkdDataFormat_Current.TdkdFormatVersion, "d2")
            .SetCellText("$ProgramVersion", pgmver)
            .SetCellText("$DUsrVersion", DUsrVersion)
            .SetCellText("$DSysVersion", DSysVersion)
        End With
    End Sub

    Private Function GetDSysVersion() As String
        Dim DSysVersion As Tuple(Of Integer?, Integer?)
        Try
            DSysVersion = SystemDataStore.GetVersionFromXml(PjPath.GetDSysPath)
            ' An empty part of the tuple becomes 0, so (3, Nothing) shows as "03 - 00". Any error
            ' while reading shows "－" instead.
            Return String.Format("{0:d2} - {1:d2}", DSysVersion.Item1.GetValueOrDefault, DSysVersion.Item2.GetValueOrDefault)
        Catch ex As Exception
            Return "－"
        End Try
    End Function

    Private Function GetDUsrVersion() As String
        Dim DUsrVersion As Tuple(Of Integer?, Integer?)
        Try
            ' Works like GetDSysVersion but reads the user-data file through
            ' UserDataDb.GetVersionTemp.
            DUsrVersion = UserDataDb.GetVersionTemp(PjPath.GetDUsrPath)
            Return String.Format("{0:d2} - {1:d2}", DUsrVersion.Item1.GetValueOrDefault, DUsrVersion.Item2.GetValueOrDefault)
        Catch ex As Exception
            Return "－"
        End Try
    End Function

    Private Sub ShowInitDUsrButton()
        btnInitDUsr.Visible = True
    End Sub

#End Region

End Class
