Imports System.IO
Imports System.Xml.Linq
Imports BelviVio.Pelnolor.DRALELIA.AO00000
Imports Xunit

Public Class StartupTests

    Private Shared Function TempPath(ext As String) As String
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ext)
    End Function

    ' A fresh install opens its data and reaches the menu, which asks for the office and keeps the entry buttons off.
    <Fact>
    Public Sub FreshStartShowsMenuAskingForOffice()
        PjData.CreateDUsr(True)
        PjData.MenuFirstShown = True
        Using f As New FmMain()
            f.Show()
            Application.DoEvents()
            For Each n In {"btnUf100", "btnUf200", "btnUf300"}
                Assert.False(f.Controls.Find(n, True).Single().Enabled)
            Next
            Assert.True(f.Controls.Find("btnUf800", True).Single().Enabled)
            Assert.Equal("環境設定から事業所情報を登録してください。", f.Controls.Find("msgMessage", True).Single().Text)
        End Using
    End Sub

    ' The lock refuses a second holder and tells who holds it; releasing it removes the file.
    <Fact>
    Public Sub LockRefusesSecondHolderUntilReleased()
        Dim p = TempPath(".lck")
        Using first As New BtLock(p)
            Assert.True(first.Lock())
            Using second As New BtLock(p)
                Assert.False(second.Lock())
                Assert.Equal(SystemInformation.ComputerName, second.ReadLockInfo().ComputerName)
            End Using
        End Using
        Assert.False(File.Exists(p))
        Using again As New BtLock(p)
            Assert.True(again.Lock())
        End Using
    End Sub

    ' System data made by its create path opens; a file of another major version is refused.
    <Fact>
    Public Sub SystemDataCreatedOpensAndOtherMajorVersionIsRefused()
        Dim p = TempPath(".dbx")
        Using New SystemDataStore(p, True)
        End Using
        Using s As New SystemDataStore(p)
            Assert.NotEqual(0, s.TdkdCtlTable.Rows.Count)
        End Using
        Dim doc = XDocument.Load(p)
        Dim major = doc.Root.Elements().Single(Function(e) CStr(e.Attribute("key")) = SystemDataStore.Consts.KEY_DSysVersionMajor)
        major.Element("value").Value = CStr(SystemDataStore.Consts.DSysVersionMajor + 1)
        doc.Save(p)
        Dim ex = Assert.Throws(Of ApplicationException)(Function() New SystemDataStore(p))
        Assert.Contains("取扱対象外のバージョン", ex.Message)
        Assert.Throws(Of FileNotFoundException)(Function() New SystemDataStore(TempPath(".dbx")))
    End Sub

    ' User data made by its create path keeps T_PROP across a reopen; create refuses an existing file unless told to overwrite.
    <Fact>
    Public Sub UserDataPropertiesStoredAndReadBack()
        Dim p = TempPath(".db3")
        Using u As New UserDataDb(p, True, False)
            Assert.False(u.JgyoNo.HasValue)
            DataTableHelpers.TKeyValue.SetValue(u.T_PROP, UserDataDb.Consts.SEC_JGYO, UserDataDb.Consts.KEY_JgyoNo, "1234567")
            u.UpdateProp()
        End Using
        Using u As New UserDataDb(p)
            u.FillProp()
            Assert.Equal(1234567, u.JgyoNo)
        End Using
        Assert.Throws(Of IOException)(Function() New UserDataDb(p, True, False))
        Using u As New UserDataDb(p, True, True)
            u.FillProp()
            Assert.False(u.JgyoNo.HasValue)
        End Using
    End Sub

    ' The layout stored at exit is restored at the next start.
    <Fact>
    Public Sub LayoutStoredAtExitIsRestored()
        Using f As New Form With {.StartPosition = FormStartPosition.Manual, .Bounds = New Rectangle(10, 20, 700, 500)}
            PjFunc.StoreFormLayout(f)
        End Using
        ' 次の開始: メイン画面と同じく画面中央に出る設定で、Load で読み込む
        Using g As New Form With {.StartPosition = FormStartPosition.CenterScreen}
            AddHandler g.Load, Sub() PjFunc.LoadFormLayout(g)
            g.Show()
            Application.DoEvents()
            Assert.Equal(New Rectangle(10, 20, 700, 500), g.Bounds)
        End Using
    End Sub

End Class
