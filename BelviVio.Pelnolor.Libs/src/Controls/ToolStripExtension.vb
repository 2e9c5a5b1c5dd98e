Namespace Controls
    ''' <summary>
    ''' ToolStrip の拡張メソッドを定義します。
    ''' </summary>
    Public Module ToolStripExtension

        ''' <summary>
        ''' ToolStrip 上のボタンをスケーリングします。
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub ScaleToolStripButtons(ByVal tb As ToolStrip, ByVal factor As SizeF, ByVal specified As BoundsSpecified)
            ' The whole size is scaled, but only when height is part of the requested scaling.
            If (specified And BoundsSpecified.Height) = BoundsSpecified.Height Then
                ' AutoSize buttons are skipped because they size themselves.
                Dim tbs As IEnumerable(Of ToolStripButton) = _
                    tb.Items.OfType(Of ToolStripButton)().Where(Function(c) Not c.AutoSize)
                For Each tb1 As ToolStripButton In tbs
                    tb1.Size = DpiFunc.FactoredSize(tb1.Size, factor)
                Next
            End If
        End Sub

    End Module
End Namespace
