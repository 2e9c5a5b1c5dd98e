' Application-wide message filter for the dropdown list shared by NLCodeBox controls, using the
' static state on NLCodeBox. A mouse button press in a WinForms control other than the list hides
' the list, unless the press lands on the list's target control. While the list is shown,
' mouse-wheel messages are forwarded to it. Only the forwarded wheel message is consumed; every
' other message passes on.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports BelviVio.Pelnolor.Libs.Controls

Public Class NLCodeBoxMouseFilter
    Implements IMessageFilter

    ''' <summary>
    ''' Standard Win32 values: WM_MOUSEFIRST is 0x200; the button-down messages are 0x201, 0x204,
    ''' 0x207 and 0x20B; the wheels are 0x20A and 0x20E.
    ''' </summary>
    Private Const WM_MOUSEFIRST = 512
    Private Const WM_LBUTTONDOWN = WM_MOUSEFIRST + 1
    Private Const WM_RBUTTONDOWN = WM_MOUSEFIRST + 4
    Private Const WM_MBUTTONDOWN = WM_MOUSEFIRST + 7
    Private Const WM_MOUSEWHEEL = 522
    Private Const WM_XBUTTONDOWN = 523
    Private Const WM_MOUSEHWHEEL = &H20E

    <DebuggerStepThrough>
    Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        ' A cheap range check on 0x201 to 0x20E; WM_MOUSEHWHEEL passes it but falls to Case Else.
        If m.Msg < WM_LBUTTONDOWN OrElse WM_MOUSEHWHEEL < m.Msg Then
            Return False
        End If

        Select Case m.Msg
            Case WM_LBUTTONDOWN, WM_RBUTTONDOWN, WM_MBUTTONDOWN, WM_XBUTTONDOWN
                If Not NLCodeBox.SharedDropDownListVisible Then
                    Return False
                End If

                ' FromChildHandle also resolves child windows of a control; presses in
                ' non-WinForms windows leave the list alone.
                Dim ctlFromChildHandle = Control.FromChildHandle(m.HWnd)
                If ctlFromChildHandle Is Nothing Then
                    Return False
                End If

                If ctlFromChildHandle Is NLCodeBox.SharedDropDownList Then
                    Return False
                End If

                ' MousePosition is already in screen coordinates, whereas the message's lParam
                ' would be relative to m.HWnd's client area.
                Dim screenPt = Control.MousePosition
                Dim frm = ctlFromChildHandle.FindForm
                If frm Is Nothing Then
                    Return False
                End If

                Dim formPt = frm.PointToClient(screenPt)
                Dim ctlChildAtPoint = GetTopControlAtPoint(frm, formPt, GetChildAtPointSkip.Invisible Or GetChildAtPointSkip.Transparent)
                If ctlChildAtPoint IsNot Nothing Then
                    ' A press on the list's TargetViewControl leaves the list shown; any other
                    ' press falls through and hides it.
                    If ctlChildAtPoint Is CType(NLCodeBox.SharedDropDownList, NLPopupListBox).TargetViewControl Then
                        Return False
                    End If
                End If

                NLCodeBox.SharedDropDownListVisible = False
                ' Returning False after hiding lets the press still reach its control.
                Return False

            Case WM_MOUSEWHEEL
                If Not NLCodeBox.SharedDropDownListVisible Then
                    Return False
                End If

                ' The wheel message is rebuilt with the list's handle and passed to its
                ' WindowTarget. Returning True stops the message from reaching the window it was
                ' posted to.
                Dim listMsg = Message.Create(NLCodeBox.SharedDropDownList.Handle, m.Msg, m.WParam, m.LParam)
                NLCodeBox.SharedDropDownList.WindowTarget.OnMessage(listMsg)
                m.Result = listMsg.Result
                Return True

            Case Else
                Return False

        End Select
    End Function

    Private Shared Function GET_Y_LPARAM(ByVal lParam As IntPtr) As Integer
        Return lParam.ToInt32 >> 16
    End Function

    Private Shared Function GET_X_LPARAM(ByVal lParam As IntPtr) As Integer
        Dim n = lParam.ToInt32 And &HFFFF
        If (n And &H8000) = 0 Then
            Return n
        Else
            Return n - &H10000
        End If
    End Function

    ''' <summary>
    ''' Walks from the form down through the child at the point, converting the point into each
    ''' child's client coordinates by way of the screen. It returns the innermost control, for
    ''' example a text box inside a panel on the form, or Nothing if no direct child is there.
    ''' </summary>
    Private Function GetTopControlAtPoint(ctl As Control, pt As Point, skipValue As GetChildAtPointSkip) As Control
        Dim ctlChild = ctl.GetChildAtPoint(pt, skipValue)
        If ctlChild Is Nothing Then
            Return Nothing
        End If

        Dim ptScreen As Point
        Do
            ptScreen = ctl.PointToScreen(pt)
            ctl = ctlChild
            pt = ctl.PointToClient(ptScreen)

            ctlChild = ctl.GetChildAtPoint(pt, skipValue)

        Loop While ctlChild IsNot Nothing

        Return ctl
    End Function
End Class
