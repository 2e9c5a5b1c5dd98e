' Provides a test screen for a code text box and a few data utilities. On load, the code text box
' is bound to a code view, and its events are logged to ListBox1. Button1 and Button2 set the
' box's code and selected index, which lets those events be triggered on demand. Other buttons
' copy a source-by-destination ID matrix to the clipboard, run a vacuum, show the system data
' version and time repeated row lookups. Back clears messages and returns the owner to
' MainMenuForm.
Imports BelviVio.Pelnolor.Libs

Public Class CodeMatrixForm
    Private Sub UserForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The log is cleared before binding, so it holds only events raised after the form loads.
        Me.ListBox1.Items.Clear()
        PjFunc.InitCodeTextBoxDataView(Me.CodeTextBox1,
                                PjData.Sys.NewCodeView(SystemDataStore.Consts.VC_IDOU_JIYU_N1, False),
                                SystemDataStore.Consts.FLD_IDOU_JIYU,
                                DataTableHelpers.TCode.Consts.TEXT_S)

    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        Me.Message.ClearMessages()
        Me.Owner.ShowContent(GetType(MainMenuForm), True, True, Nothing)
    End Sub

    Private Async Sub btnMarquee_Click(sender As Object, e As EventArgs) Handles btnMarquee.Click
        ' The sleep runs on a pool thread and is awaited, so the UI stays responsive for the 15
        ' seconds.
        Await Task.Run(Sub()
                           Threading.Thread.Sleep(15000)
                       End Sub)
    End Sub

    Private Sub btnCopyMtrx_Click(sender As Object, e As EventArgs) Handles btnCopyMtrx.Click
        Try
            Me.Message.ClearMessages()

            Dim nEnsure As Func(Of String, String) = Function(s)
                                                         Return If(String.IsNullOrWhiteSpace(s), "SP", s)
                                                     End Function

            With PjData.Sys.T_IDOU_JIYU
                ' Both enumerations walk the same table, so the header cells line up with the
                ' destination columns in each row.
                Dim IDSEnm = .AsEnumerable
                Dim IDDRows = .AsEnumerable

                Dim Data As New List(Of IEnumerable(Of String))

                Dim cds As New List(Of String)
                ' The header row is the corner label followed by every ID. For IDs A and B, the
                ' grid is 3x3: "N1|N2,A,B", then "A,AA,AB" and "B,BA,BB". Each cell holds a
                ' TdkdID, or is empty when no control exists.
                cds.Add("N1|N2")
                For Each IDDRow In IDDRows
                    Dim hdrID As String = IDDRow.Field(Of String)(SystemDataStore.Consts.FLD_IDOU_JIYU)
                    cds.Add(nEnsure.Invoke(hdrID))
                Next
                Data.Add(cds)

                For Each row In IDSEnm
                    cds = New List(Of String)
                    Dim srcID As String = row.Field(Of String)(SystemDataStore.Consts.FLD_IDOU_JIYU)
                    cds.Add(nEnsure.Invoke(srcID))
                    For Each dstRow In IDSEnm
                        Dim dstID As String = dstRow.Field(Of String)(SystemDataStore.Consts.FLD_IDOU_JIYU)
                        Dim CTdkd As TdkdControl = DataMtn.GetCTdkdCtl(srcID, dstID)
                        If CTdkd Is Nothing Then
                            cds.Add("")
                        Else
                            cds.Add(CTdkd.TdkdID.ToString)
                        End If
                    Next

                    Data.Add(cds)
                Next

                ' Passing True keeps the data on the clipboard after the application exits.
                Clipboard.SetDataObject(ClipbrdFunc.ToData(Data), True)
                Me.Message.SetMessage(HMessage.CommonInfo, HMessageInfo.Info, "コピーしました。")
            End With
        Catch ex As Exception
            ' Any failure is logged and shown, and the success message is not set.
            My.Application.WriteErrorLog(ex, "btnCopyMtrx_Click")
            Me.Message.ShowExceptionMessageBox(ex)
        End Try
    End Sub

    Private Sub btnVACUUM_Click(sender As Object, e As EventArgs) Handles btnVACUUM.Click
        Dim vacuumed = PjData.Usr.ExecuteVacuum(True)
    End Sub

    Private Sub btnGetDSysVer_Click(sender As Object, e As EventArgs) Handles btnGetDSysVer.Click
        Dim version = SystemDataStore.GetVersionFromXml(PjPath.GetDSysPath)
        MsgBox(version.ToString)
    End Sub

    Private Sub btnBench1_Click(sender As Object, e As EventArgs) Handles btnBench1.Click
        Dim IDOU_JIYUs = (From r In PjData.Sys.T_IDOU_JIYU.AsCurrentRows Select r.Field(Of String)(SystemDataStore.Consts.FLD_IDOU_JIYU)).ToArray

        Dim dBefore = DateTime.Now
        ' This runs 20,000 passes over every source/destination pair. For example, 10 IDs give
        ' 2,000,000 calls to GetTdkdIDRow.
        For i As Integer = 0 To 19999
            For Each src In IDOU_JIYUs
                For Each dst In IDOU_JIYUs
                    Dim tdkd As DataRow = DataMtn.GetTdkdIDRow(src, dst)
                Next
            Next


        Next

        Dim dAfter = DateTime.Now
        Dim dExecTime = dAfter - dBefore

        ' The format shows only minutes, seconds and milliseconds, so any whole hours are dropped
        ' from the display.
        MsgBox(String.Format("[total:{0:mm\:ss\.fff}]", dExecTime))
    End Sub


    Private Sub CodeTextBox1_CodeChanged(sender As Object, e As EventArgs) Handles CodeTextBox1.CodeChanged
        ' Adding the line and selecting its index scrolls the list to the newest event and records
        ' the Modified flag at that moment.
        Me.ListBox1.SelectedIndex = Me.ListBox1.Items.Add(String.Format("[{0}] modified:{1}", "CodeChanged", Me.CodeTextBox1.Modified))
    End Sub
    Private Sub CodeTextBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CodeTextBox1.SelectedIndexChanged
        Me.ListBox1.SelectedIndex = Me.ListBox1.Items.Add(String.Format("[{0}] modified:{1}", "SelectedIndexChanged", Me.CodeTextBox1.Modified))
    End Sub
    Private Sub CodeTextBox1_FitCodeIndexChanged(sender As Object, e As EventArgs) Handles CodeTextBox1.FitCodeIndexChanged
        Me.ListBox1.SelectedIndex = Me.ListBox1.Items.Add(String.Format("[{0}] modified:{1}", "FitCodeIndexChanged", Me.CodeTextBox1.Modified))
    End Sub
    Private Sub CodeTextBox1_Leave(sender As Object, e As EventArgs) Handles CodeTextBox1.Leave
        Me.ListBox1.SelectedIndex = Me.ListBox1.Items.Add(String.Format("[{0}] modified:{1}", "Leave", Me.CodeTextBox1.Modified))
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.CodeTextBox1.Code = "13"
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.CodeTextBox1.SelectedIndex = 1
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Resetting Modified and clearing the log together gives a clean baseline before the next
        ' event is triggered.
        Me.CodeTextBox1.Modified = False
        Me.ListBox1.Items.Clear()
    End Sub
End Class
