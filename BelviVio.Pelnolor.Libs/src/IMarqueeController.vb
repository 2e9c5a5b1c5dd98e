' Declares members to start and stop a marquee and set its width and colour.
Option Strict On

''' <summary>マーキーを制御する機能を提供します
''' </summary>
Public Interface IMarqueeController
    Sub StartMarquee()
    Sub StopMarquee()
    Property MarqueeWidth() As Integer
    Property MarqueeColor() As Color
    ReadOnly Property MarqueeEnabled() As Boolean
End Interface
