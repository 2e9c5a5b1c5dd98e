Imports System.ComponentModel

Namespace Controls
    ''' <summary>
    ''' メッセージの情報（エラー・問い合わせ・警告・情報）に応じた色でメッセージを表示します。
    ''' </summary>
    <ToolboxItem(True)>
    <Description("(Pelnolor)メッセージ バー。")>
    Public Class PelnolorMessageBar
        Inherits Label

        Public Sub New()
            MyBase.TextAlign = ContentAlignment.MiddleLeft
            MyBase.AutoEllipsis = True
        End Sub

        ''' <summary>メッセージを設定します。</summary>
        Public Sub SetMessage(ByVal info As HMessageInfo, ByVal msg As String)
            Select Case info
                Case HMessageInfo.Error
                    BackColor = NLPelnolor_Colors.MSG_ERR_BACK : ForeColor = NLPelnolor_Colors.MSG_ERR_FORE
                Case HMessageInfo.Question
                    BackColor = NLPelnolor_Colors.MSG_QUE_BACK : ForeColor = NLPelnolor_Colors.MSG_QUE_FORE
                Case HMessageInfo.Warning
                    BackColor = NLPelnolor_Colors.MSG_WRN_BACK : ForeColor = NLPelnolor_Colors.MSG_WRN_FORE
                Case HMessageInfo.Information
                    BackColor = NLPelnolor_Colors.MSG_INF_BACK : ForeColor = NLPelnolor_Colors.MSG_INF_FORE
                Case Else
                    BackColor = NLPelnolor_Colors.MSG_NOR_BACK : ForeColor = NLPelnolor_Colors.MSG_NOR_FORE
            End Select
            Text = msg
        End Sub

    End Class
End Namespace
