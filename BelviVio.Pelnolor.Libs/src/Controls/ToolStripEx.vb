Imports System.ComponentModel

Namespace Controls
    ''' <summary>
    ''' (Pelnolor)ツール ストリップ。画面の標準ツールバーに使用します。
    ''' </summary>
    <ToolboxItem(True)>
    Public Class ToolStripEx
        Inherits ToolStrip

        Public Sub New()
            MyBase.New()
        End Sub
    End Class
End Namespace
