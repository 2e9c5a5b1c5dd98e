' Contract for the main window: close it, refresh its status bar, set its caption, and reach its
' message and marquee controllers.
Imports BelviVio.Pelnolor.Libs

Public Interface IMainForm

    Sub Close()
    Sub RefreshStatusBar()
    Sub SetCaption(caption_p As String)

    ReadOnly Property Message As IHMessageController
    ReadOnly Property Marquee As IMarqueeController

End Interface
