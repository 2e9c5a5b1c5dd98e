' Panel derived from BorderContainer that does not take focus and carries settings for a
' tab-heading look. These settings are the content type it stands for, a padding for the selected
' and deselected states, and back and fore colours for each state. The setters only store values,
' without repaint or relayout. ScaleControl rescales both paddings with the same factor the
' control itself is scaled by.
Imports System.ComponentModel
Imports BelviVio.Pelnolor.Libs.Controls

Namespace Controls

    <Description("タブ見出し パネルです。")>
    <ToolboxBitmap(GetType(System.Windows.Forms.Panel))>
    Public Class TabPanel
        Inherits BorderContainer

        Public Sub New()
            ' Selectable, a BorderContainer setting, is turned off. TabStop off keeps the panel
            ' out of Tab-key navigation.
            Me.Selectable = False
            Me.TabStop = False
        End Sub

        Protected Overrides Sub ScaleControl(ByVal factor As System.Drawing.SizeF, ByVal specified As System.Windows.Forms.BoundsSpecified)
            ' The two paddings are custom properties that base scaling does not touch. They are
            ' passed to DpiFunc.FactoredPadding with the same factor and specified bounds after
            ' the base has scaled the control.
            MyBase.ScaleControl(factor, specified)
            Me.SelectedPadding = DpiFunc.FactoredPadding(Me.SelectedPadding, factor, specified)
            Me.DeselectedPadding = DpiFunc.FactoredPadding(Me.DeselectedPadding, factor, specified)
        End Sub

        Private _ContentType As System.Type
        ''' <summary>
        ''' Empty defaults here match the DefaultValue attributes, so the designer serialises only
        ''' the paddings that differ from them.
        ''' </summary>
        Private _SelectedPadding As System.Windows.Forms.Padding =
            System.Windows.Forms.Padding.Empty
        Private _DeselectedPadding As System.Windows.Forms.Padding =
            System.Windows.Forms.Padding.Empty
        ''' <summary>
        ''' Color.Empty defaults match the DefaultValue("Empty") attributes, so unset colours are
        ''' not serialised by the designer.
        ''' </summary>
        Private _SelectedBackColor As System.Drawing.Color =
            System.Drawing.Color.Empty
        Private _SelectedForeColor As System.Drawing.Color =
            System.Drawing.Color.Empty
        Private _DeselectedBackColor As System.Drawing.Color =
            System.Drawing.Color.Empty
        Private _DeselectedForeColor As System.Drawing.Color =
            System.Drawing.Color.Empty

        ''' <summary>
        ''' Hidden from the property grid and shown read-only there, but still settable from code.
        ''' </summary>
        <Browsable(False)>
        <[ReadOnly](True)>
        Public Property ContentType As System.Type
            Get
                Return _ContentType
            End Get
            Set
                _ContentType = value
            End Set
        End Property

        <Browsable(True)>
        <Category("Custom")>
        <DefaultValue(GetType(Padding), "0, 0, 0, 0")>
        <Description("選択時のパディングです")>
        Public Property SelectedPadding As System.Windows.Forms.Padding
            Get
                Return _SelectedPadding
            End Get
            Set
                ' Storing a padding triggers no layout or repaint here; a new value takes effect
                ' only where other code reads it.
                _SelectedPadding = value
            End Set
        End Property

        <Browsable(True)>
        <Category("Custom")>
        <DefaultValue(GetType(Padding), "0, 0, 0, 0")>
        <Description("非選択時のパディングです")>
        Public Property DeselectedPadding As System.Windows.Forms.Padding
            Get
                Return _DeselectedPadding
            End Get
            Set
                _DeselectedPadding = value
            End Set
        End Property

        <Browsable(True)>
        <Category("Custom")>
        <DefaultValue(GetType(Color), "Empty")>
        <Description("選択時の背景色の覚書です")>
        Public Property SelectedBackColor As System.Drawing.Color
            Get
                Return _SelectedBackColor
            End Get
            Set
                ' The colour is only recorded; the panel's own BackColor and ForeColor are not
                ' changed by it.
                _SelectedBackColor = value
            End Set
        End Property

        <Browsable(True)>
        <Category("Custom")>
        <DefaultValue(GetType(Color), "Empty")>
        <Description("選択時の前景色の覚書です")>
        Public Property SelectedForeColor As System.Drawing.Color
            Get
                Return _SelectedForeColor
            End Get
            Set
                _SelectedForeColor = value
            End Set
        End Property

        <Browsable(True)>
        <Category("Custom")>
        <DefaultValue(GetType(Color), "Empty")>
        <Description("非選択時の背景色の覚書です")>
        Public Property DeselectedBackColor As System.Drawing.Color
            Get
                Return _DeselectedBackColor
            End Get
            Set
                _DeselectedBackColor = value
            End Set
        End Property

        <Browsable(True)>
        <Category("Custom")>
        <DefaultValue(GetType(Color), "Empty")>
        <Description("非選択時の前景色の覚書です")>
        Public Property DeselectedForeColor As System.Drawing.Color
            Get
                Return _DeselectedForeColor
            End Get
            Set
                _DeselectedForeColor = value
            End Set
        End Property
    End Class

End Namespace
