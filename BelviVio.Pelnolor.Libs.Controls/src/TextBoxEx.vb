' Declares a toolbox-visible text box control that adds no members to TextBoxExBase.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing

<ToolboxItem(True)>
<ToolboxBitmap(GetType(TextBox))>
<Description("拡張 テキストボックスです。")>
Public Class TextBoxEx
    Inherits TextBoxExBase

End Class
