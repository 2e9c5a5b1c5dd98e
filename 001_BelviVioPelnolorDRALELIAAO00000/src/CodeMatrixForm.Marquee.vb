' Shows a running message when the form loads, then drives the host main form's marquee for
' fifteen seconds. It stops the marquee only if it is still enabled, then posts a finish message.
Imports BelviVio.Pelnolor.Libs

' マーキークラスのテスト
Partial Class CodeMatrixForm
    Inherits BelviVio.Pelnolor.DRALELIA.AO00000.Controls.UserForm

    Private Async Sub CodeMatrixForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Message.SetMessage(HMessage.Information, HMessageInfo.Execution, String.Format("Marquee テスト中です({0}秒)・・・・・・", 15))

        Dim Fm As FmMain = DirectCast(FindForm(), FmMain)

        Fm.Marquee.MarqueeColor = Color.FromArgb(64, Color.Blue)
        ' The band is a quarter of the client width, for example 200 for an 800-pixel-wide form.
        Fm.Marquee.MarqueeWidth = Fm.ClientSize.Width \ 4
        Fm.Marquee.StartMarquee()

        ' The sleep runs on a pool thread, so the UI thread stays free to animate the marquee
        ' while this Async Sub waits.
        Await Task.Run(AddressOf WaitFifteenSeconds)

        If Fm.Marquee.MarqueeEnabled Then Fm.Marquee.StopMarquee()

        Message.SetMessage(HMessage.Information, HMessageInfo.Information, "終わり")

    End Sub

    Private Sub WaitFifteenSeconds()
        Threading.Thread.Sleep(15000)
    End Sub

End Class
