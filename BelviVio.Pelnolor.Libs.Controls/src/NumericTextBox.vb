Imports System.ComponentModel
Imports System.Text.RegularExpressions

''' <summary>
''' 数字 (0～9) だけを入力できるテキストボックスです。
''' </summary>
<ToolboxItem(True)>
<ToolboxBitmap(GetType(TextBox))>
<Description("数値入力用テキスト ボックス。")>
Public Class NumericTextBox
    Inherits TextBoxExBase

    ''' <summary>
    ''' Input method composition is disabled; character filtering is done in OnKeyPress.
    ''' </summary>
    Public Sub New()
        MyBase.ImeMode = ImeMode.Disable
    End Sub

    ''' <summary>
    ''' The base runs first, so a handler that already set Handled is respected. Characters are
    ''' compared by code, so full-width digits are rejected as well.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        MyBase.OnKeyPress(e)
        ' 制御文字 (Backspace 等) 以外は数字だけを受け付ける
        If Not e.Handled AndAlso Not Char.IsControl(e.KeyChar) AndAlso
           (e.KeyChar < "0"c OrElse e.KeyChar > "9"c) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' An empty paste has no non-digit and is let through. Handled is set before the base call so
    ''' that PasteText sees it.
    ''' </summary>
    Protected Overrides Sub OnPasteText(e As PasteTextEventArgs)
        ' 数字以外を含む文字列は貼り付けない
        If Regex.IsMatch(e.Text, "[^0-9]") Then e.Handled = True

        MyBase.OnPasteText(e)
    End Sub

End Class
