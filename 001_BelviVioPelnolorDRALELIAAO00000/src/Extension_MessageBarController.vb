' Shows a message in a modal box and then records it in the controller. When the controller is an
' HMessageBarController, the form holding its message bar owns the box; otherwise the owner is
' Nothing. ShowExceptionMessageBox sends an exception's message down the same path as a SystemMsg
' error.
Imports System.Runtime.CompilerServices
Imports BelviVio.Pelnolor.Libs
Imports BelviVio.Pelnolor.Libs.Controls

Public Module Extension_MessageBarController

    <DebuggerStepThrough>
    <System.Runtime.CompilerServices.Extension>
    Public Sub ShowMessageBox(controller As IHMessageController,
                              hierarchy As HMessage, info As HMessageInfo, msg As String)
        Dim dumMsgBarController As HMessageBarController = TryCast(controller, HMessageBarController)
        Dim dumMsgBar As PelnolorMessageBar = If(dumMsgBarController IsNot Nothing, dumMsgBarController.MsgBar, Nothing)
        Dim form As Form = If(dumMsgBar IsNot Nothing, dumMsgBar.FindForm, Nothing)

        ' Messages are cleared before the box and the new one is set after the box closes, so
        ' afterwards the controller holds only this message.
        controller.ClearMessages()
        Dim ret = MsgBoxR.Show(form, ToMBStyle(info), msg)
        controller.SetMessage(hierarchy, info, msg)
    End Sub

    <DebuggerStepThrough>
    <System.Runtime.CompilerServices.Extension>
    Public Sub ShowExceptionMessageBox(controller As IHMessageController,
                                       ex As Exception)
        controller.ShowMessageBox(HMessage.SystemMsg, HMessageInfo.Err, ex.Message)
    End Sub

    ''' <summary>
    ''' Values not listed here map to MBStyle.None.
    ''' </summary>
    Private Function ToMBStyle(info As HMessageInfo) As MBStyle
        Select Case info
            Case HMessageInfo.Err : Return MBStyle.Error
            Case HMessageInfo.Inf : Return MBStyle.Information
            Case HMessageInfo.Qst : Return MBStyle.Question
            Case HMessageInfo.Wrn : Return MBStyle.Warning
            Case HMessageInfo.Sls : Return MBStyle.Salse
            Case Else : Return MBStyle.None
        End Select
    End Function

End Module
