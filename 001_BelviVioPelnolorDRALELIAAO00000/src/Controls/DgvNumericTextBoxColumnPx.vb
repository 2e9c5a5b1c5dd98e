' Defines a grid column that passes a new DgvNumericTextBoxCellPx to the base constructor as its
' cell template, so its cells edit with the numeric text box editor.
Imports System.Windows.Forms
Imports BelviVio.Pelnolor.Libs.Controls

Namespace Controls

    ''' <summary>
    ''' データグリッドビューコントロールに使用されるテキストボックスを持つ列を表します。
    ''' </summary>
    <ToolboxBitmap(GetType(DataGridViewTextBoxColumn))>
    Public Class DgvNumericTextBoxColumnPx
        Inherits DgvTextBoxColumnPxBase

        ''' <summary>
        '''  データグリッドビューコントロールに使用されるテキストボックスを持つ列を表します。クラスの新しいインスタンスを初期化します。
        ''' </summary>
        Public Sub New()
            MyBase.New(New DgvNumericTextBoxCellPx())
        End Sub

    End Class

End Namespace
