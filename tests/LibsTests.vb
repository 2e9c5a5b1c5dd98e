Imports System.IO
Imports BelviVio.Pelnolor.Libs
Imports BelviVio.Pelnolor.Libs.Controls
Imports BelviVio.Pelnolor.Libs.UserContents
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class LibsTests

    ' CSV written in Shift-JIS reads back field for field, quotes and commas included; byte counts are Shift-JIS ones.
    <Fact>
    Public Sub CsvWrittenInShiftJisReadsBack()
        Dim p = Path.GetTempFileName()
        Using w As New CsvWriter(p, SjisFunc.GetSjisEncoding())
            w.WriteLine({"山田,太郎", "say ""hi""", "12"})
            w.WriteLine({"ｶﾅ", "", "x"})
        End Using
        Dim rows = CsvReader.Enumerate(p, SjisFunc.GetSjisEncoding()).Select(Function(r) r.ToArray()).ToArray()
        Assert.Equal({"山田,太郎", "say ""hi""", "12"}, rows(0))
        Assert.Equal({"ｶﾅ", "", "x"}, rows(1))
        Assert.Equal(6, SjisFunc.LenB("山田ab"))
        Assert.Equal(4, SjisFunc.LenB("ｶﾅab"))
    End Sub

    ' Tab text written by TsvWriter reads back by TsvReader, quotes, tabs and line breaks inside values included.
    <Fact>
    Public Sub TsvWrittenReadsBack()
        Dim p = Path.GetTempFileName()
        Using w As New TsvWriter(p)
            w.WriteLine({"say ""hi""" & vbCrLf & "next", "", "e"})
            w.WriteLine({"f", "a" & vbTab & "b", """x"" y"})
        End Using
        Dim rows = TsvReader.Enumerate(p).Select(Function(r) r.ToArray()).ToArray()
        Assert.Equal({"say ""hi""" & vbCrLf & "next", "", "e"}, rows(0))
        Assert.Equal({"f", "a" & vbTab & "b", """x"" y"}, rows(1))
    End Sub

    ' The bar shows the highest level set; a higher message is dropped by a later lower-level message, clearing goes back down.
    <Fact>
    Public Sub MessageBarShowsHighestLevel()
        Using bar As New PelnolorMessageBar()
            Dim c As New HMessageBarController(bar)
            c.SetMessage(HMessage.Static, HMessageInfo.Information, "static")
            c.SetMessage(HMessage.Interrupt, HMessageInfo.Execution, "busy")
            Assert.Equal("busy", bar.Text)
            c.SetMessage(HMessage.Active, HMessageInfo.Error, "failed")
            Assert.Equal("failed", bar.Text)
            c.ClearMessage(HMessage.Active)
            Assert.Equal("static", bar.Text)
            c.SetMessage(HMessage.Active, HMessageInfo.Error, "failed")
            c.SetMessage(HMessage.Static, HMessageInfo.Information, "ready")
            Assert.Equal("ready", bar.Text)
            Assert.Throws(Of ArgumentOutOfRangeException)(Sub() c.SetMessage(CType(0, HMessage), HMessageInfo.None, "x"))
        End Using
    End Sub

    Public Class Page
        Inherits UfContent
        Public Shared Log As New List(Of String)
        Public Overrides Sub Showing()
            Log.Add("showing:" & CStr(Argument))
        End Sub
        Protected Overrides Sub OnPreDispose(e As EventArgs)
            Log.Add("unload")
            MyBase.OnPreDispose(e)
        End Sub
    End Class

    ' The owner panel shows a content with its argument and unloads it on request.
    <Fact>
    Public Sub OwnerPanelShowsAndUnloadsContent()
        Page.Log.Clear()
        Using f As New Form, panel As New UfOwnerPanel()
            f.Controls.Add(panel)
            f.Show()
            Assert.True(panel.ShowContent(GetType(Page), False, False, "arg"))
            Dim shown = panel.Controls.OfType(Of Page).Single()
            Assert.True(shown.Visible)
            Assert.True(panel.UnloadContentFromType(GetType(Page)))
            Assert.True(shown.IsDisposed)
            Assert.Equal({"showing:arg", "unload"}, Page.Log)
        End Using
    End Sub

    ' Clear and InitializeCode set the code without index events; choosing an index raises them.
    <Fact>
    Public Sub CodeBoxRaisesIndexEventsOnlyWhenAsked()
        Dim t As New DataTable()
        t.Columns.Add("code") : t.Columns.Add("name")
        t.Rows.Add("11", "新規取得") : t.Rows.Add("13", "転入")
        Dim log As New List(Of String)
        Using f As New Form, ctb As New NLCodeTextBox() With {.CodeMember = "code", .TextMember = "name", .DataView = t.DefaultView}
            f.Controls.Add(ctb)
            f.Show()
            AddHandler ctb.SelectedIndexChanged, Sub() log.Add("selected")
            AddHandler ctb.FitCodeIndexChanged, Sub() log.Add("fit")
            ctb.InitializeCode("13")
            ctb.Clear()
            Assert.Empty(log)
            ctb.SelectedIndex = 1
            Assert.Equal({"selected", "fit"}, log)
        End Using
    End Sub

End Class
