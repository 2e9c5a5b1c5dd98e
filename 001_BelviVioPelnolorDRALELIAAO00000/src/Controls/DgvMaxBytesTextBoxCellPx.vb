' Defines a grid text cell that edits with DgvMaxBytesTextBoxEditingControlPx. When editing
' starts, the cell copies the byte limit and the IME settings from its owning
' DgvMaxBytesTextBoxColumnPx into that editor.
Imports System.Windows.Forms
Imports BelviVio.Pelnolor.Libs
Imports BelviVio.Pelnolor.Libs.Controls

Namespace Controls

    ''' <summary>
    ''' データグリッドビューコントロール内の標準の文字入力可能なテキストボックスを表します。
    ''' </summary>
    <ToolboxBitmap(GetType(DataGridViewTextBoxCell))>
    Public Class DgvMaxBytesTextBoxCellPx
        Inherits DgvTextBoxCellPxBase

        ''' <summary>
        ''' データグリッドビューコントロール内の標準の文字入力可能なテキストボックスを表します。クラスの新しいインスタンスを初期化します。
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' セルが表示されているときにデータエントリに使用されるコントロールの型を取得します。
        ''' </summary>
        ''' <value>DgvMaxBytesTextBoxEditingControlPxを表すType</value>
        Public Overrides ReadOnly Property EditType As Type
            Get
                ' The grid creates or reuses an editing control of this type for the cell.
                Return GetType(DgvMaxBytesTextBoxEditingControlPx)
            End Get
        End Property

        ''' <summary>
        ''' セルが現在の状態で表示されるための、既定の書式および関連するプロパティが設定されます。
        ''' </summary>
        ''' <param name="rowIndex">表示されているデータセルの行インデックス。</param>
        ''' <param name="initialFormattedValue">セルの初期コンテンツを表すFormattedValueのコピー。</param>
        ''' <param name="dataGridViewCellStyle">セルの外観を定義するプロパティを含むDataGridViewCellStyle。</param>
        Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)
            ' The base initialization runs first, and the column's settings are applied on top of
            ' it.
            MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)

            ' Both casts throw InvalidCastException if the grid's editor or the owning column is
            ' of another type.
            Dim ctl As DgvMaxBytesTextBoxEditingControlPx = CType(DataGridView.EditingControl, DgvMaxBytesTextBoxEditingControlPx)
            Dim col As DgvMaxBytesTextBoxColumnPx = CType(OwningColumn, DgvMaxBytesTextBoxColumnPx)
            ctl.MaxByteLength = col.MaxByteLength
            ' Use sets ImeMode directly, and UseWithTSF applies it through OSFunc.TsfSetImeMode.
            ' NoUse leaves the editor's current IME mode unchanged.
            Select Case col.ImeModeUsage
                Case ImeModeUsage.Use
                    ctl.ImeMode = col.ImeMode
                Case ImeModeUsage.UseWithTSF
                    OSFunc.TsfSetImeMode(ctl, col.ImeMode)
                Case Else
                    ' NOP
            End Select

        End Sub

    End Class

End Namespace
