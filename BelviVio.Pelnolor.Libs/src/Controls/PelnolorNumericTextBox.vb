' Lets a DFC controller drive a numeric text box: hold and unhold events from m_DfcController make
' the box read-only or editable and save or restore its TabStop, the controller's RefreshColor
' event reruns the colour refresh, and the RefreshColor override picks back and fore colours from
' DfcStdColors by controller state and focus. Enter can optionally move focus to the next control,
' and the border defaults to FixedSingle.
Imports System.ComponentModel
Imports System.Drawing

Namespace Controls
    <ToolboxItem(True)>
    <ToolboxBitmap(GetType(TextBox))>
    <Description("(Pelnolor)数値入力用テキスト ボックス。")>
    Public Class PelnolorNumericTextBox
        Inherits NumericTextBox
        Implements IPelnolorCtlDfcProvider
        Implements IPelnolorCtlContent
        Implements IFocusNext

        ''' <summary>
        ''' WithEvents lets the Handles clauses below receive this controller's SetHold, SetUnhold
        ''' and RefreshColor events.
        ''' </summary>
        Private WithEvents m_DfcController As New DfcController()
        Private m_DfcStdColors As New DfcStdColors()
        ''' <summary>
        ''' Holds TabStop as first seen by a hold or unhold event; it is never refreshed afterwards,
        ''' so each unhold restores that first value.
        ''' </summary>
        Private m_PrevTabStop As Boolean? = Nothing
        Private m_EnterKeyFocus As Boolean = False

        Public Sub New()
            ' Kept equal to the DefaultValue on BorderStyle below, so the designer does not write
            ' FixedSingle into generated code.
            MyBase.BorderStyle = BorderStyle.FixedSingle
        End Sub

        Public Sub ClearValue() Implements IPelnolorCtlContent.ClearValue
            Me.Clear()
        End Sub

        Protected Overrides Sub RefreshColor(isFocused As Boolean)
            Dim activeBack, activeFore As Color
            m_DfcStdColors.GetColor(m_DfcController, isFocused, activeBack, activeFore)
            SetActiveColors(activeBack, activeFore)
        End Sub

        Private Sub m_DfcController_SetUnhold(sender As Object, e As EventArgs) _
            Handles m_DfcController.SetUnhold

            If Not m_PrevTabStop.HasValue Then _
                m_PrevTabStop = TabStop
            TabStop = m_PrevTabStop.Value
            Me.ReadOnly = False
        End Sub

        Private Sub m_DfcController_SetHold(sender As Object, e As EventArgs) _
            Handles m_DfcController.SetHold

            If Not m_PrevTabStop.HasValue Then _
                m_PrevTabStop = TabStop
            ' TabStop False keeps a held box out of the tab order while it is read-only.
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
                ' Returns the held instance, so edits to its expanded sub-properties change the
                ' object that RefreshColor reads.
                Return m_DfcStdColors
            End Get
            Set(ByVal value As DfcStdColors)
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
            ' AndAlso skips FocusTool when EnterKeyFocus is False; returning True tells WinForms
            ' the key was handled.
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
