' Defines a grid column whose cells are DgvMaxBytesTextBoxCellPx. The column holds the byte limit,
' the IME mode and the IME-control choice, and each cell copies these into its editor when editing
' starts. The standard MaxInputLength is hidden from the designer and ignores assignments made
' through this type, so length is controlled by MaxByteLength. Clone copies the three custom
' settings so that copied columns keep them.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports BelviVio.Pelnolor.Libs
Imports BelviVio.Pelnolor.Libs.Controls

Namespace Controls

    ''' <summary>
    ''' データグリッドビューコントロールに使用される最大バイト入力可能なテキストボックスを持つ列を表します。
    ''' </summary>
    <ToolboxBitmap(GetType(DataGridViewTextBoxColumn))>
    Public Class DgvMaxBytesTextBoxColumnPx
        Inherits DgvTextBoxColumnPxBase

        ''' <summary>
        ''' 最大入力バイト数
        ''' </summary>
        Private _MaxByteLength As Integer

        ''' <summary>
        ''' ImeMode
        ''' </summary>
        Private _ImeMode As ImeMode

        ''' <summary>
        ''' ImeModeの制御方法
        ''' </summary>
        Private _ImeModeUsage As ImeModeUsage

        ''' <summary>
        '''  データグリッドビューコントロールに使用される最大バイト入力可能なテキストボックスを持つ列を表します。クラスの新しいインスタンスを初期化します。
        ''' </summary>
        Public Sub New()
            ' The defaults match the DefaultValue attributes below: 65535 bytes, NoControl and
            ' NoUse.
            MaxByteLength = 65535
            ImeMode = Windows.Forms.ImeMode.NoControl
            Me.ImeModeUsage = ImeModeUsage.NoUse

            ' This assignment goes through the CellTemplate override, which accepts only
            ' DgvMaxBytesTextBoxCellPx.
            CellTemplate = New DgvMaxBytesTextBoxCellPx()
        End Sub

        ''' <summary>
        ''' 列のクローンを作成します。
        ''' </summary>
        ''' <returns>クローンを作成された列</returns>
        Public Overrides Function Clone() As Object

            Dim dataGridViewColumn As DgvMaxBytesTextBoxColumnPx
            dataGridViewColumn = CType(MyBase.Clone(), DgvMaxBytesTextBoxColumnPx)

            ' The base Clone creates a new column and copies only the standard column properties.
            ' Without these three lines, a cloned column would fall back to the constructor
            ' defaults.
            dataGridViewColumn.MaxByteLength = Me.MaxByteLength
            dataGridViewColumn.ImeMode = Me.ImeMode
            dataGridViewColumn.ImeModeUsage = Me.ImeModeUsage

            Return dataGridViewColumn

        End Function

        ''' <summary>
        ''' 未編集時にセルに表示されている内容を取得または設定します。
        ''' </summary>
        ''' <value>既定の値は null 参照 (Visual Basic でのヌル参照) です。</value>
        Public Overrides Property CellTemplate() As DataGridViewCell
            Get
                Return MyBase.CellTemplate
            End Get
            Set(ByVal value As DataGridViewCell)
                ' Any other cell type, and Nothing, is rejected with InvalidCastException.
                If Not TypeOf value Is DgvMaxBytesTextBoxCellPx Then
                    Throw New InvalidCastException("DgvMaxBytesTextBoxCellPx 型が必要です。")
                End If
                MyBase.CellTemplate = value
            End Set
        End Property

        ''' <summary>
        ''' コントロールに設定できる最大文字バイト数を示します。
        ''' </summary>
        ''' <value>コントロールに設定できる最大文字バイト数</value>
        <DefaultValue(65535), Category("Behavior"), Browsable(True), Description("最大文字バイト数を示します")>
        Public Property MaxByteLength As Integer
            Get
                Return _MaxByteLength
            End Get
            Set(value As Integer)
                ' No range check is made: any integer is stored and handed to the editor unchanged
                ' when editing starts.
                _MaxByteLength = value
            End Set
        End Property

        ''' <summary>
        ''' 取得または設定されたIMEのステータスを示します。
        ''' </summary>
        ''' <value>ImeMode列挙体のメンバー</value>
        <DefaultValue(GetType(ImeMode), "NoControl") _
            , Category("Custom") _
            , Browsable(True) _
            , Description("IME の状態を示します")>
        Public Property ImeMode As ImeMode
            Get
                Return _ImeMode
            End Get
            Set(value As ImeMode)
                ' This value reaches the editor only when ImeModeUsage is Use or UseWithTSF.
                _ImeMode = value
            End Set
        End Property

        ''' <summary>
        ''' OSバージョンによるImeMode制御をするかどうか指定します。
        ''' </summary>
        <Browsable(True) _
            , Category("Custom") _
            , DefaultValue(GetType(ImeModeUsage), "NoUse") _
            , Description("ImeMode の制御方法を示します")>
        Public Property ImeModeUsage As ImeModeUsage
            Get
                Return _ImeModeUsage
            End Get
            Set(value As ImeModeUsage)
                ' The value is read by the cell at each edit start to choose how the IME mode is
                ' applied.
                _ImeModeUsage = value
            End Set
        End Property

        ''' <summary>
        ''' 非表示にする
        ''' </summary>
        <Browsable(False) _
            , DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Overloads Property MaxInputLength() As Integer
            Get
                ' Assignments are discarded, so the getter returns whatever the base holds.
                ' Because the property is declared Overloads, code that reaches the column through
                ' a base-type reference still uses the base property.
                Return MyBase.MaxInputLength
            End Get
            Set(value As Integer)
                ' NOP
            End Set
        End Property

    End Class

End Namespace
