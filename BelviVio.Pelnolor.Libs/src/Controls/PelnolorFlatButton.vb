Imports System.ComponentModel

Namespace Controls
    ''' <summary>
    ''' A flat button whose colors, clickability and tab stop follow the state in its DfcController.
    ''' Controller events call RefreshColor, which asks DfcStdColors for the colors.
    ''' </summary>
    <ToolboxItem(True)>
    <ToolboxBitmap(GetType(Button))>
    <Description("(Pelnolor)フラット ボタン。")>
    Public Class PelnolorFlatButton
        Inherits Button
        Implements IPelnolorCtlDfcProvider

        ''' <summary>
        ''' WithEvents wires the Handles handlers below. Each button has its own controller.
        ''' </summary>
        Private WithEvents m_DfcController As New DfcController()
        Private m_DfcStdColors As New DfcStdColors()
        ''' <summary>
        ''' TabStop as first seen by hold or unhold; every unhold restores it.
        ''' </summary>
        Private m_PrevTabStop As Boolean? = Nothing

        Public Sub New()
            ' The flat style is set once here.
            MyBase.FlatStyle = FlatStyle.Flat
        End Sub

        ''' <summary>
        ''' BackColor and ForeColor are replaced on every focus change and every RefreshColor event,
        ''' so colors set elsewhere do not last.
        ''' </summary>
        Private Sub RefreshColor()
            Dim activeBack, activeFore As Color
            m_DfcStdColors.GetColor(m_DfcController, Focused, activeBack, activeFore)
            BackColor = activeBack
            ForeColor = activeFore
        End Sub

        ''' <summary>
        ''' The colors are chosen again when focus arrives, so the highlight follows focus.
        ''' </summary>
        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            RefreshColor()
        End Sub

        ''' <summary>
        ''' When focus leaves, the colors return to the unfocused colors.
        ''' </summary>
        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            MyBase.OnLostFocus(e)
            RefreshColor()
        End Sub

        ''' <summary>
        ''' A held button ignores clicks, including PerformClick and the form's AcceptButton.
        ''' </summary>
        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            If m_DfcController.IsDfcHold Then Return
            MyBase.OnClick(e)
        End Sub

        Private Sub m_DfcController_SetUnhold(sender As Object, e As EventArgs) _
            Handles m_DfcController.SetUnhold

            ' If the first event is an unhold, the current TabStop is recorded and set again
            ' unchanged.
            If Not m_PrevTabStop.HasValue Then _
                m_PrevTabStop = TabStop
            ' Example: TabStop True, then hold records True and clears it; setting TabStop to
            ' False and then unholding brings True back.
            TabStop = m_PrevTabStop.Value
        End Sub

        Private Sub m_DfcController_SetHold(sender As Object, e As EventArgs) _
            Handles m_DfcController.SetHold

            ' The recorded value is never replaced, so only the TabStop from before the first
            ' event is kept.
            If Not m_PrevTabStop.HasValue Then _
                m_PrevTabStop = TabStop
            TabStop = False
        End Sub

        Private Sub m_DfcController_RefreshColor(sender As Object, e As EventArgs) _
            Handles m_DfcController.RefreshColor

            ' Only the controller's RefreshColor event leads here; SetHold and SetUnhold are
            ' handled above.
            RefreshColor()
        End Sub

        ''' <summary>ボタンに表示する文字列。</summary>
        <Category("Appearance")>
        <Description("ボタンに表示する文字列です。")>
        <DefaultValue("")>
        Public Property CaptionText() As String
            Get
                ' CaptionText is simply a second name for Text.
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property

        <Browsable(True)>
        <Category("Custom")>
        <Description("DFC による状態変更時の色を示します。")>
        <TypeConverter(GetType(ExpandableObjectConverter))>
        Public Property DfcStdColors As DfcStdColors
            Get
                Return m_DfcStdColors
            End Get
            Set(ByVal value As DfcStdColors)
                ' Nothing is rejected. The button stores a clone, so later changes to the caller's
                ' object have no effect; the getter returns the stored instance. New colors appear
                ' at the next RefreshColor.
                If value Is Nothing Then Throw New ArgumentNullException("value")
                m_DfcStdColors = value.Clone()
            End Set
        End Property

        Public ReadOnly Property DfcController As IPelnolorCtlDfcController Implements IPelnolorCtlDfcProvider.DfcController
            Get
                ' Callers change hold, error and highlight through this controller, which repaints
                ' the button through its events.
                Return m_DfcController
            End Get
        End Property

    End Class
End Namespace
