Imports BelviVio.Pelnolor.DRALELIA.AO00000
Imports BelviVio.Pelnolor.Libs
Imports BelviVio.Pelnolor.Libs.UserContents
Imports Xunit

''' <summary>
''' xUnit builds a new instance for each test, so the constructor gives every test new user data
''' with CallerContent already shown, and Dispose closes the host and re-creates the user data.
''' </summary>
Public Class IndividualInputTests
    Implements IDisposable

    ''' <summary>The main window as the screens see it: an owner panel and a message bar that records.</summary>
    Private Class HostForm
        Inherits Form
        Implements IMainForm, IHMessageController
        ''' <summary>
        ''' The screens under test are shown in this panel, which fills the form.
        ''' </summary>
        Public ReadOnly Panel As New UfOwnerPanel With {.Dock = DockStyle.Fill}
        ''' <summary>
        ''' Only SetMessage writes this; the clear methods leave it as it was.
        ''' </summary>
        Public LastMessage As String = ""
        Public Sub New()
            Controls.Add(Panel)
        End Sub
        ''' <summary>
        ''' Close, RefreshStatusBar and SetCaption do nothing here.
        ''' </summary>
        Private Sub CloseMain() Implements IMainForm.Close
        End Sub
        Private Sub RefreshStatusBar() Implements IMainForm.RefreshStatusBar
        End Sub
        Private Sub SetCaption(caption_p As String) Implements IMainForm.SetCaption
        End Sub
        Private ReadOnly Property Message As IHMessageController Implements IMainForm.Message
            Get
                ' The form answers for its own message bar, so a screen's messages reach
                ' SetMessage.
                Return Me
            End Get
        End Property
        ''' <summary>
        ''' This is never assigned, so it stays Nothing.
        ''' </summary>
        Private ReadOnly Property Marquee As IMarqueeController Implements IMainForm.Marquee
        Private Sub ClearMessages() Implements IHMessageController.ClearMessages
        End Sub
        Private Sub ClearMessage(hierarchy As HMessage) Implements IHMessageController.ClearMessage
        End Sub
        Private Sub SetMessage(hierarchy As HMessage, info As HMessageInfo, msg As String) Implements IHMessageController.SetMessage
            ' The level and kind are ignored; only the text is kept.
            LastMessage = msg
        End Sub
        Private Sub SetExceptionMessage(hierarchy As HMessage, ex As Exception) Implements IHMessageController.SetExceptionMessage
        End Sub
    End Class

    ''' <summary>The screen that opens individual input; keeps the argument handed back.</summary>
    Private Class CallerContent
        Inherits UfContent
        ''' <summary>
        ''' This is Shared, so the value outlives the screen and the test can read it after going
        ''' back.
        ''' </summary>
        Public Shared Returned As Object
        Public Overrides Sub Showing()
            ' Each Showing overwrites it with the argument handed to the screen.
            Returned = Argument
        End Sub
    End Class

    Private ReadOnly m_Host As New HostForm()

    Public Sub New()
        PjData.OpenDSys()
        PjData.CreateDUsr(True)
        PjData.Usr.FillProp()
        m_Host.Show()
        ' CallerContent is shown first, so btnStdBack on the input screen returns to it.
        m_Host.Panel.ShowContent(GetType(CallerContent), True, False, Nothing)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Host.Dispose()
        PjData.CreateDUsr(True)
    End Sub

    ''' <summary>
    ''' A Nothing rowID opens an empty new record, and a rowID opens that saved row; the form is
    ''' taken as the panel's current content.
    ''' </summary>
    Private Function Open(rowID As Long?) As IndividualInputForm
        m_Host.Panel.ShowContent(GetType(IndividualInputForm), True, False, rowID)
        Return DirectCast(m_Host.Panel.CurrentContent, IndividualInputForm)
    End Function

    ''' <summary>
    ''' The name is written with a full-width space, and the tests compare it in that form.
    ''' </summary>
    Private Shared Sub Fill(fm As IndividualInputForm)
        fm.ctbN1IdouJiyu.Code = "11"
        fm.txtSimeiKn.Text = "ﾔﾏﾀﾞ ﾀﾛｳ"
        fm.txtSimeiKj.Text = "山田　太郎"
        fm.numBirthYmd.Text = "19800101"
        fm.ctbSex.Code = "5"
        fm.numKisoNenNo.Text = "1234567890"
        fm.numIdouYmd.Text = "20240401"
        fm.numN1BaseKyuyo.Text = "250000"
    End Sub

    <Fact>
    Public Sub RecordEnteredOnScreenStandsInTdkd()
        Dim fm = Open(Nothing)
        Fill(fm)
        fm.btnStdRegist.PerformClick()

        ' The table is reloaded from the store, so the row proves it was saved.
        PjData.Usr.FillTdkd()
        Dim row = PjData.Usr.T_TDKD.Rows.Cast(Of DataRow)().Single()
        Assert.Equal("山田　太郎", row("simei_kj"))
        ' The birth date is stored as the number 19800101.
        Assert.Equal(19800101, row("birth_ymd"))
        Assert.Equal("11", row("n1_idou_jiyu"))
    End Sub

    <Fact>
    Public Sub RequiredFieldLeftEmptyIsRefusedWithItsMessage()
        Dim fm = Open(Nothing)
        Fill(fm)
        ' Only the kanji name is cleared, so the refusal comes from that field alone.
        fm.txtSimeiKj.Text = ""
        fm.btnStdRegist.PerformClick()

        Assert.Equal("必須項目が入力されていません。", m_Host.LastMessage)
        PjData.Usr.FillTdkd()
        Assert.Equal(0, PjData.Usr.T_TDKD.Rows.Count)
    End Sub

    <Fact>
    Public Sub EditedRowIsUpdatedAndItsRowIdGoesBackToTheCaller()
        Dim fm = Open(Nothing)
        Fill(fm)
        fm.btnStdRegist.PerformClick()
        ' Its rowid is kept to reopen the same row.
        Dim rowID = PjData.Usr.T_TDKD.Rows(0).Field(Of Long)("rowid")
        fm.btnStdBack.PerformClick()

        fm = Open(rowID)
        Assert.Equal("山田　太郎", fm.txtSimeiKj.Text)
        fm.txtSimeiKj.Text = "山田　次郎"
        fm.btnStdRegist.PerformClick()
        fm.btnStdBack.PerformClick()

        ' Back from the edit hands CallerContent a ResultArgument whose RowID is the edited row's.
        Assert.Equal(rowID, DirectCast(CallerContent.Returned, IndividualInputForm.ResultArgument).RowID)
        PjData.Usr.FillTdkd()
        ' Single() shows that the edit changed the existing row and added none.
        Assert.Equal("山田　次郎", PjData.Usr.T_TDKD.Rows.Cast(Of DataRow)().Single()("simei_kj"))
    End Sub

    <Fact>
    Public Sub ReasonsDecideWhichFieldsTakeInput()
        Dim fm = Open(Nothing)
        fm.ctbN1IdouJiyu.Code = "11"   ' 新規取得: 加入者番号 is not used
        Assert.True(fm.numKnyuNo.ReadOnly)
        fm.ctbN1IdouJiyu.Code = "20"   ' 諸変更: 加入者番号 is required
        Assert.False(fm.numKnyuNo.ReadOnly)
    End Sub

    <Fact>
    Public Sub NewRecordTakesPreviousEntryOnlyWhenAutoInputHistoryIsSet()
        Dim fm = Open(Nothing)
        Fill(fm)
        fm.btnStdRegist.PerformClick()
        ' After a save the form is empty for the next entry.
        Assert.Equal("", fm.txtSimeiKj.Text)
        fm.btnStdBack.PerformClick()

        ' The flag is set in T_PROP without being saved, and the next Open still fills in the last
        ' entry.
        DataTableHelpers.TKeyValue.SetValue(PjData.Usr.T_PROP, UserDataDb.Consts.SEC_GENERAL, UserDataDb.Consts.KEY_AutoInputHistory, "True")
        fm = Open(Nothing)
        Assert.Equal("山田　太郎", fm.txtSimeiKj.Text)
        Assert.Equal("11", fm.ctbN1IdouJiyu.Code)

        ' Left unsaved, the new record gives its rowid back.
        fm.btnStdBack.PerformClick()
        ' With one row saved, NewRow gives rowid 2.
        Assert.Equal(2L, PjData.Usr.T_TDKD.NewRow().Field(Of Long)("rowid"))
    End Sub

End Class
