''' <summary>
''' ScaleControl の係数で大きさを換算するメソッドを定義します。
''' </summary>
Public NotInheritable Class DpiFunc

    Private Sub New()
    End Sub

    ''' <summary>係数が等倍かを返します。</summary>
    Public Shared Function IsNoFactor(factor As SizeF) As Boolean
        Return factor.Width = 1.0F AndAlso factor.Height = 1.0F
    End Function

    Public Shared Function FactoredWidth(width As Integer, factor As SizeF) As Integer
        Return CInt(Math.Round(width * factor.Width))
    End Function

    Public Shared Function FactoredHeight(height As Integer, factor As SizeF) As Integer
        Return CInt(Math.Round(height * factor.Height))
    End Function

    Public Shared Function FactoredSize(size As Size, factor As SizeF) As Size
        Return New Size(FactoredWidth(size.Width, factor), FactoredHeight(size.Height, factor))
    End Function

    ''' <summary>specified に含まれる向きの余白だけを換算します。</summary>
    Public Shared Function FactoredPadding(padding As Padding, factor As SizeF, specified As BoundsSpecified) As Padding
        If (specified And BoundsSpecified.Width) = BoundsSpecified.Width Then
            padding.Left = FactoredWidth(padding.Left, factor)
            padding.Right = FactoredWidth(padding.Right, factor)
        End If
        If (specified And BoundsSpecified.Height) = BoundsSpecified.Height Then
            padding.Top = FactoredHeight(padding.Top, factor)
            padding.Bottom = FactoredHeight(padding.Bottom, factor)
        End If
        Return padding
    End Function

End Class
