' Drives the program's forms end to end: registering office data stores it and enables the menu,
' changing it writes a change-report workbook, and the office page checks its input. Each test
' sets up data through PjData before any form is shown, then works the forms with TestUi's Find,
' which waits for still-loading controls, and AnswerOk, whose timer closes modal dialogs with OK
' so that no one has to click. The tests share PjData state and the _FILES folder.
Imports System.IO
Imports BelviVio.Pelnolor.DRALELIA.AO00000
Imports BelviVio.Pelnolor.Libs
Imports ClosedXML.Excel
Imports Xunit

Public Class EnvironmentTests

    ''' <summary>事業所情報ページの入力 (コントロール名, 値)</summary>
    Private Shared ReadOnly Office As New Dictionary(Of String, String) From {
        {"numJgyoNo", "1234567"}, {"txtJgyoNameKj", "テスト事業所"}, {"txtPostalCode", "1000001"}, {"txtAddrKj", "東京都千代田区"},
        {"txtTelNo", "03-1234-5678"}, {"txtSimeiKj", "山田太郎"}, {"txtJgyoPostalCode", "1000002"}, {"txtJgyoAddrKj", "東京都港区"},
        {"txtSoufuPostalCode", "1000001"}, {"txtSoufuAddrKj", "東京都千代田区"}, {"txtKetteiSoufuNameKj", "テスト事業所"},
        {"txtKetteiSoufuPostalCode", "1000001"}, {"txtKetteiSoufuAddrKj", "東京都千代田区"}, {"txtToiawaseTelNo", "03-1234-5678"},
        {"txtHoujinNo", "1234567890123"}}

    ''' <summary>
    ''' Each key is a control name; if the control never appears within Find's wait, First throws
    ''' and the test fails.
    ''' </summary>
    Private Shared Sub Fill(fm As Form, values As IDictionary(Of String, String))
        For Each kv In values
            Find(fm, kv.Key).Text = kv.Value
        Next
    End Sub

    ''' <summary>プログラムの開始 (メニュー) から 環境設定 を開き、確認には OK で答える (事業所番号変更の警告は拒む)</summary>
    Private Shared Function StartAndOpenSettings(answer As Windows.Forms.Timer) As FmMain
        MsgBoxR.Caption = "DRALELIA"
        Dim fm As New FmMain()
        fm.Show()
        DirectCast(Find(fm, "btnUf800"), Button).PerformClick()
        ' The timer starts only after the click returns, and from then on each tick sets OK on
        ' every open modal form.
        AnswerOk(answer)
        Return fm
    End Function

    Private Shared Sub Regist(fm As Form)
        ' The register button is an item of the tbStandard ToolStrip, so it is clicked through the
        ' item rather than through a control.
        DirectCast(Find(fm, "tbStandard"), ToolStrip).Items("btnStdRegist").PerformClick()
    End Sub

    <Fact>
    Public Sub RegistrationIsStoredAndEnablesTheMenu()
        PjData.OpenDSys()
        PjData.CreateDUsr(True)
        Using answer As New Windows.Forms.Timer With {.Interval = 100}, fm = StartAndOpenSettings(answer)
            Fill(fm, Office)
            Regist(fm)
            Assert.True(Find(fm, "btnUf100").Enabled)
        End Using
        ' Reopening and refilling user data checks that the values were written to the store, not
        ' just held by the form.
        PjData.OpenDUsr()
        PjData.Usr.FillProp()
        Dim stored As New JgyoDataInfo(PjData.Usr.T_PROP)
        ' numJgyoNo was filled with the text "1234567" but is read back as the integer 1234567.
        Assert.Equal(1234567, stored.JgyoNo)
        Assert.Equal("テスト事業所", stored.JgyoNameKj)
        Assert.Equal("1234567890123", stored.HoujinNo)
    End Sub

    <Fact>
    Public Sub ChangeOfOfficeDataWritesTheFilledChangeReport()
        PjData.OpenDSys()
        PjData.CreateDUsr(True)
        For Each kv In Office
            ' Substring(3) drops the control prefix, so "txtJgyoNameKj" becomes key "JgyoNameKj"
            ' and "numJgyoNo" becomes "JgyoNo".
            DataTableHelpers.TKeyValue.SetValue(PjData.Usr.T_PROP, UserDataDb.Consts.SEC_JGYO, kv.Key.Substring(3), kv.Value)
        Next
        PjData.Usr.UpdateProp()
        Dim dir = IOFunc.GetCompletePath("_FILES")
        Directory.CreateDirectory(dir)
        ' Old reports are deleted so that the Single below sees only the file written by this run.
        Array.ForEach(Directory.GetFiles(dir, "*_登録変更届.xlsx"), AddressOf File.Delete)

        Using answer As New Windows.Forms.Timer With {.Interval = 100}, fm = StartAndOpenSettings(answer)
            ' タブを一巡し、3 ページとも読み込まれた状態で登録する
            Dim tabs = DirectCast(Find(fm, "UfAO00000_800"), ITabSelector)
            tabs.SelectNextTab() : tabs.SelectNextTab() : tabs.SelectNextTab()
            Fill(fm, New Dictionary(Of String, String) From {{"txtJgyoNameKj", "新事業所"}})
            Regist(fm)
        End Using

        ' Single fails if no report or more than one report matches, and the name must contain
        ' office number 1234567.
        Dim report = Directory.GetFiles(dir, "DRALELIA_実施事業所_1234567_*_登録変更届.xlsx").Single()
        Using book As New XLWorkbook(report)
            Dim sheet = book.Worksheet(1)
            Assert.Equal("テスト事業所", sheet.Cell("I8").GetString())
            Assert.Equal("新事業所", sheet.Cell("X8").GetString())
            Assert.Equal(Today.ToString("yyyy"), sheet.Cell("AO8").GetString())
            Assert.Equal("", sheet.Cell("AO14").GetString())
            Assert.Equal("新事業所", sheet.Cell("F45").GetString())
            ' The four cells together must read "4567", the last four digits of office number
            ' 1234567.
            Assert.Equal("4567", String.Concat({"V3", "W3", "X3", "Y3"}.Select(Function(a) sheet.Cell(a).GetString())))
        End Using
        Assert.Equal("2", DataTableHelpers.TKeyValue.GetValue(PjData.Usr.T_PROP, UserDataDb.Consts.SEC_GENERAL, UserDataDb.Consts.KEY_IdentNo))
    End Sub

    <Fact>
    Public Sub OfficePageRefusesAShortPostalCodeAndCopiesTheOfficeName()
        PjData.OpenDSys()
        PjData.CreateDUsr(True)
        ' The page is hosted alone in a bare form, with no menu or settings screen.
        Using fm As New Form(), page As New JgyoInfoPage()
            fm.Controls.Add(page)
            fm.Show()
            Fill(fm, Office)
            ' Six digits, one short of a seven-digit postal code.
            Find(fm, "txtPostalCode").Text = "100001"
            Assert.False(page.InputCheck())
            Assert.Equal("文字数が不足しています。", page.ErrorMessage)
            Find(fm, "txtPostalCode").Text = "1000001"
            Assert.True(page.InputCheck())
            ' The field is emptied first, so checking chkUseKettei must visibly copy
            ' txtJgyoNameKj's value, "テスト事業所", into it.
            Find(fm, "txtKetteiSoufuNameKj").Text = ""
            DirectCast(Find(fm, "chkUseKettei"), CheckBox).Checked = True
            Assert.Equal("テスト事業所", Find(fm, "txtKetteiSoufuNameKj").Text)
        End Using
    End Sub

End Class
