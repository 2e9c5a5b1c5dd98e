' Implements IHMessageController with members that all do nothing, for code that needs a
' controller but shows no messages. Calling ShowMessageBox on it still opens a box, with no owner
' form.
Imports BelviVio.Pelnolor.Libs

Public Class DummyHMessageController
    Implements IHMessageController

    Public Sub ClearMessages() Implements IHMessageController.ClearMessages
    End Sub

    Public Sub ClearMessage(hierarchy As HMessage) Implements IHMessageController.ClearMessage
    End Sub

    Public Sub SetMessage(hierarchy As HMessage, info As HMessageInfo, msg As String) Implements IHMessageController.SetMessage
    End Sub

    Public Sub SetExceptionMessage(hierarchy As HMessage, ex As Exception) Implements IHMessageController.SetExceptionMessage
    End Sub

End Class
