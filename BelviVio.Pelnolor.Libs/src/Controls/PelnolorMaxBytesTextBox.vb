Imports System.ComponentModel
Imports System.Drawing

Namespace Controls
    <ToolboxItem(True)>
    <ToolboxBitmap(GetType(TextBox))>
    <Description("(Pelnolor)入力バイト数制限付きテキスト ボックス。")>
    Public Class PelnolorMaxBytesTextBox
        Inherits MaxBytesTextBox
        Implements IPelnolorCtlDfcProvider
        Implements IPelnolorCtlContent
        Implements IFocusNext

        Private WithEvents m_DfcController As New DfcController()
        Private m_DfcStdColors As New DfcStdColors()
        ''' <summary>
        ''' TabStop as first seen by hold or unhold. Every later unhold restores this value, even if
        ''' TabStop was changed in between.
        ''' </summary>
        Private m_PrevTabStop As Boolean? = Nothing
        Private m_EnterKeyFocus As Boolean = False

        Public Sub New()
            ' Matches the DefaultValue on BorderStyle below, so the designer serializes the
            ' property only when changed.
            MyBase.BorderStyle = BorderStyle.FixedSingle
        End Sub

        Public Sub ClearValue() Implements IPelnolorCtlContent.ClearValue
            Me.Clear()
        End Sub

        Protected Overrides Sub RefreshColor(isFocused As Boolean)
            Dim activeBack, activeFore As Color
            ' Colors are chosen from the controller's hold state and the focus flag.
            m_DfcStdColors.GetColor(m_DfcController, isFocused, activeBack, activeFore)
            SetActiveColors(activeBack, activeFore)
        End Sub

        Private Sub m_DfcController_SetUnhold(sender As Object, e As EventArgs) _
            Handles m_DfcController.SetUnhold

            ' Recorded before any hold turns TabStop off, so the original setting survives.
            If Not m_PrevTabStop.HasValue Then _
                m_PrevTabStop = TabStop
            TabStop = m_PrevTabStop.Value
            Me.ReadOnly = False
        End Sub

        Private Sub m_DfcController_SetHold(sender As Object, e As EventArgs) _
            Handles m_DfcController.SetHold

            If Not m_PrevTabStop.HasValue Then _
                m_PrevTabStop = TabStop
            ' While held, the box is skipped by Tab and cannot be edited. Unhold reverses both.
            TabStop = False
            Me.ReadOnly = True
        End Sub

        Private Sub m_DfcController_RefreshColor(sender As Object, e As EventArgs) _
            Handles m_DfcController.RefreshColor

            RefreshColor()
        End Sub

        <Browsable(True)>
        <Category("Custom")>
        <Description("DFC による状態変更時の色を示します。")>
        <TypeConverter(GetType(ExpandableObjectConverter))>
        Public Property DfcStdColors As DfcStdColors
            Get
                Return m_DfcStdColors
            End Get
            Set(ByVal value As DfcStdColors)
                ' Nothing is refused since RefreshColor calls GetColor on this field.
                If value Is Nothing Then Throw New ArgumentNullException("value")
                m_DfcStdColors = value.Clone()
            End Set
        End Property

        Public ReadOnly Property DfcController As IPelnolorCtlDfcController Implements IPelnolorCtlDfcProvider.DfcController
            Get
                Return m_DfcController
            End Get
        End Property

        <DefaultValue(False)>
        <Description("Enter キーで次のコントロールへフォーカスを移すかどうかを示します。")>
        Public Property EnterKeyFocus As Boolean Implements IFocusNext.EnterKeyFocus
            Get
                Return m_EnterKeyFocus
            End Get
            Set(ByVal value As Boolean)
                m_EnterKeyFocus = value
            End Set
        End Property

        Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
            If m_EnterKeyFocus AndAlso FocusTool.SelectNextByEnterKey(Me, keyData) Then Return True
            Return MyBase.ProcessDialogKey(keyData)
        End Function

        <DefaultValue(GetType(BorderStyle), "FixedSingle")>
        Public Shadows Property BorderStyle() As BorderStyle
            Get
                Return MyBase.BorderStyle
            End Get
            Set(ByVal value As BorderStyle)
                MyBase.BorderStyle = value
            End Set
        End Property

    End Class
End Namespace
