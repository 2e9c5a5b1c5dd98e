' Main menu screen that loads user data when it loads and, on each showing, enables or greys out
' the three input buttons depending on whether PjData.Usr.JgyoNo has a value. The one-time work in
' Shown is guarded by the shared PjData.MenuFirstShown flag: it fills further user data and posts
' a registration prompt. A right-pointing arrow is painted on the logo panel using a width that
' ScaleControl keeps DPI-adjusted. Each navigation button clears messages and asks the owner to
' show its target form.
Imports System.ComponentModel
Imports BelviVio.Pelnolor.Libs
Imports BelviVio.Pelnolor.Libs.Controls

<ToolboxItem(False)>
Partial Public Class MainMenuForm
    Inherits Controls.UserForm

    ''' <summary>
    ''' Rescaled in ScaleControl and read by pnlLogo_Paint, so painting uses the scaled width.
    ''' </summary>
    Private m_LogoArrowWidth As Integer = 24     ' メニュー画面ロゴの右矢印幅 (DPI調整前)

#Region "Contruckor"

    Public Sub New()
        Me.InitializeComponent()
        ' F10 is mapped to an empty action, so pressing it runs nothing.
        Me.ShortcutKeys.Add(Keys.F10, Sub()
                                      End Sub, Nothing)
    End Sub

#End Region

#Region "OnEvent"

    Protected Overrides Sub ScaleControl(ByVal factor As System.Drawing.SizeF, ByVal specified As System.Windows.Forms.BoundsSpecified)
        If (specified And BoundsSpecified.Width) = BoundsSpecified.Width Then
            ' Only rescaled when the width is being scaled, before the base call scales the
            ' controls.
            Me.m_LogoArrowWidth = DpiFunc.FactoredWidth(Me.m_LogoArrowWidth, factor)
        End If
        MyBase.ScaleControl(factor, specified)
    End Sub

    Private Sub UserForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        PjData.Usr.FillProp()   ' ユーザー情報設定
    End Sub

    Public Overrides Sub Showing()
        MyBase.Showing()
        ' The first three menu buttons are usable only once JgyoNo is set, which is why the prompt
        ' in Shown points to environment settings.
        Dim installEnabled As Boolean = (PjData.Usr.JgyoNo.HasValue = True)
        FlatButtonEnabled(Me.btnUf100, enabled_p:=installEnabled)
        FlatButtonEnabled(btnUf200, enabled_p:=installEnabled)
        FlatButtonEnabled(btnUf300, enabled_p:=installEnabled)
    End Sub

    Public Overrides Sub Shown()
        MyBase.Shown()

        ' Returns early on every showing after the first, because the flag is cleared at the end
        ' of this method.
        If PjData.MenuFirstShown = False Then
            Return
        End If

        PjData.Usr.FillTdkd()
        PjData.Usr.FillIdkt()

        If PjData.Usr.JgyoNo.HasValue = False Then
            Message.SetMessage(HMessage.Information, HMessageInfo.OpeUserInputRequest, "環境設定から事業所情報を登録してください。")
        Else
            Message.ClearMessages()
        End If
        PjData.MenuFirstShown = False
    End Sub

    ''' <summary>
    ''' ボタンのEnableプロパティ設定
    ''' </summary>
    Private Shared Sub FlatButtonEnabled(btn As Button, enabled_p As Boolean)
        ' Colours change along with Enabled so the flat buttons look disabled.
        If enabled_p = True Then
            btn.BackColor = PjColors.MENU_BUTTON_ENABLED_BACK
            btn.FlatAppearance.BorderColor = PjColors.MENU_BUTTON_ENABLED_BORDER
        Else
            btn.BackColor = PjColors.MENU_BUTTON_DISABLED_BACK
            btn.FlatAppearance.BorderColor = PjColors.MENU_BUTTON_DISABLED_BORDER
        End If
        btn.Enabled = enabled_p
    End Sub

    ''' <summary>
    ''' メニュー画面ロゴの矢印描画
    ''' </summary>
    <DebuggerStepThrough>
    Private Sub pnlLogo_Paint(sender As Object, e As PaintEventArgs) Handles pnlLogo.Paint
        Dim pnlLogo As ImagePanel = CType(sender, ImagePanel)

        ' The strip sits at the panel's right edge; for a 200x60 panel and width 24, the points
        ' are (176,0), (200,30), (176,60).
        Dim rect As New Rectangle(pnlLogo.Width - Me.m_LogoArrowWidth, 0, Me.m_LogoArrowWidth, pnlLogo.Height)
        Dim points() As Point = {rect.Location, New Point(rect.Right, rect.Top + rect.Height \ 2), New Point(rect.Left, rect.Bottom), rect.Location}
        Using brush As New SolidBrush(pnlLogo.BackColor), topBrush As New SolidBrush(Me.lblLetterBoxTop.BackColor)
            ' The strip is filled with the letterbox colour first, so the panel-coloured triangle
            ' drawn over it reads as an arrow.
            e.Graphics.FillRectangle(topBrush, rect)
            e.Graphics.FillPolygon(brush, points)
        End Using
    End Sub

#End Region

#Region "Event"

    Private Sub btnUf100_Click(sender As Object, e As EventArgs) Handles btnUf100.Click
        Message.ClearMessages()
        Me.Owner.ShowContent(GetType(IndividualInputForm), True, True, Nothing)
    End Sub

    Private Sub btnUf200_Click(sender As Object, e As EventArgs) Handles btnUf200.Click
        Message.ClearMessages()
        Me.Owner.ShowContent(GetType(ListInputForm), True, True, Nothing)
    End Sub

    Private Sub btnUf300_Click(sender As Object, e As EventArgs) Handles btnUf300.Click
        Message.ClearMessages()
        Me.Owner.ShowContent(GetType(RecordCorrectionForm), True, True, Nothing)
    End Sub

    Private Sub btnUf800_Click(sender As Object, e As EventArgs) Handles btnUf800.Click
        Message.ClearMessages()
        Me.Owner.ShowContent(GetType(EnvironmentSettingsForm), True, True, Nothing)
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        ' The cursor change is held during the short pause before MainForm closes.
        Using New CurrentCursor()
            Threading.Thread.Sleep(100)
            MainForm.Close()
        End Using
    End Sub

#End Region

End Class
