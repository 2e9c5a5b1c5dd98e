Imports System.Windows
Imports System.ComponentModel

Namespace Controls

    '' フォーカス無 可変 ボタン
    <ToolboxBitmap(GetType(Forms.Button))>
    <ToolboxItem(True)>
    Public Class ButtonHF
        Inherits Forms.Button
        Protected Overrides ReadOnly Property ShowFocusCues() As Boolean
            Get
                Return False
            End Get
        End Property

    End Class

    '' フォーカス無 可変 ボタン（タブは可能）
    <ToolboxItem(True)>
    <ToolboxBitmap(GetType(Forms.Button))>
    Public Class ButtonNoSel
        Inherits Forms.Button

        Public Sub New()
            Me.SetStyle(ControlStyles.Selectable, False)
            MyBase.TabStop = False
        End Sub

        Protected Overrides ReadOnly Property ShowFocusCues() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' フォーカスを受け取ることができるかどうかを指定します。
        ''' </summary>
        <Category("Behavior")>
        <Browsable(True)>
        <Description("フォーカスを受け取ることができるかどうかを決定します。")>
        <DefaultValue(False)>
        Public Shadows Property Selectable() As Boolean
            Get
                Return Me.GetStyle(ControlStyles.Selectable)
            End Get
            Set(value As Boolean)
                If Me.GetStyle(ControlStyles.Selectable) = value Then Exit Property
                Me.SetStyle(ControlStyles.Selectable, value)
            End Set
        End Property

        <DefaultValue(False)>
        Public Shadows Property TabStop As Boolean
            Get
                Return MyBase.TabStop
            End Get
            Set(value As Boolean)
                MyBase.TabStop = value
            End Set
        End Property

    End Class

End Namespace
