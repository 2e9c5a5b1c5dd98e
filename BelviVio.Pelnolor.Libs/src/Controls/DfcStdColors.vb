Imports System.ComponentModel

Namespace Controls
    ''' <summary>
    ''' DFC の状態（通常・ハイライト・エラー・保留）ごとの表示色を示します。
    ''' </summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class DfcStdColors

        ''' <summary>
        ''' Only the normal back color is settable; every other state color comes from
        ''' NLPelnolor_Colors.
        ''' </summary>
        Private m_NormalBackColor As Color = NLPelnolor_Colors.NOR_BACK

        ''' <summary>通常時の背景色。</summary>
        <Description("通常時の背景色です。")>
        <DefaultValue(GetType(Color), "White")>
        Public Property NormalBackColor() As Color
            Get
                Return m_NormalBackColor
            End Get
            Set(ByVal value As Color)
                m_NormalBackColor = value
            End Set
        End Property

        ''' <summary>状態とフォーカスから表示色を求めます。</summary>
        Public Sub GetColor(ByVal ctl As IPelnolorCtlDfcController, ByVal isFocused As Boolean, ByRef backColor As Color, ByRef foreColor As Color)
            ' Hold comes before error, and error before normal, and a held control ignores focus.
            ' Highlighting needs both focus and ShowHilight. Example: error, focused, ShowHilight
            ' False gives ERR_BACK and ERR_FORE.
            Dim hilight As Boolean = isFocused AndAlso ctl.ShowHilight
            If ctl.IsDfcHold Then
                backColor = NLPelnolor_Colors.HLD_BACK
                foreColor = NLPelnolor_Colors.HLD_FORE
            ElseIf ctl.IsDfcError Then
                backColor = If(hilight, NLPelnolor_Colors.ERR_HI_BACK, NLPelnolor_Colors.ERR_BACK)
                foreColor = If(hilight, NLPelnolor_Colors.ERR_HI_FORE, NLPelnolor_Colors.ERR_FORE)
            Else
                backColor = If(hilight, NLPelnolor_Colors.NOR_HI_BACK, m_NormalBackColor)
                foreColor = If(hilight, NLPelnolor_Colors.NOR_HI_FORE, NLPelnolor_Colors.NOR_FORE)
            End If
        End Sub

        Public Function Clone() As DfcStdColors
            ' The copy is shallow, but the only field is a Color structure, so the clone does not
            ' share it.
            Return DirectCast(MemberwiseClone(), DfcStdColors)
        End Function

    End Class
End Namespace
