' Defines a grid text cell that edits with DgvNumericTextBoxEditingControlPx. The cell turns the
' editor's IME off at each edit start, and on Mono it maps empty input to the style's
' DataSourceNullValue instead of passing it to the base parser.
Imports System.Windows.Forms
Imports BelviVio.Pelnolor.Libs.Controls

Namespace Controls

    ''' <summary>
    ''' データグリッドビューコントロール内の標準のテキストボックスを表します。
    ''' </summary>
    <ToolboxBitmap(GetType(DataGridViewTextBoxCell))>
    Public Class DgvNumericTextBoxCellPx
        Inherits DgvTextBoxCellPxBase

        ''' <summary>
        ''' データグリッドビューコントロール内の標準のテキストボックスを表します。クラスの新しいインスタンスを初期化します。
        ''' </summary>
        Public Sub New()
        End Sub


        ''' <summary>
        ''' セルが表示されているときにデータエントリに使用されるコントロールの型を取得します。
        ''' </summary>
        ''' <value>DgvNumericTextBoxEditingControlPxを表すType</value>
        Public Overrides ReadOnly Property EditType As Type
            Get
                Return GetType(DgvNumericTextBoxEditingControlPx)
            End Get
        End Property

        ''' <summary>
        ''' セルが現在の状態で表示されるための、既定の書式および関連するプロパティが設定されます。
        ''' </summary>
        ''' <param name="rowIndex">表示されているデータセルの行インデックス。</param>
        ''' <param name="initialFormattedValue">セルの初期コンテンツを表すFormattedValueのコピー。</param>
        ''' <param name="dataGridViewCellStyle">セルの外観を定義するプロパティを含むDataGridViewCellStyle。</param>
        Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)
            ' The base initialization runs first. The cast throws InvalidCastException if the
            ' grid's editor is of another type.
            MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)

            Dim ctl As DgvNumericTextBoxEditingControlPx = CType(DataGridView.EditingControl, DgvNumericTextBoxEditingControlPx)
            ' The IME is disabled on every edit start, whatever mode a previous edit left on the
            ' editor.
            ctl.ImeMode = ImeMode.Disable

        End Sub

        ''' <summary>
        ''' 空の入力は値なし (DataSourceNullValue) にします。Mono は "" を数値に変換しようとして失敗し、セルを離れられないため。
        ''' </summary>
        Public Overrides Function ParseFormattedValue(formattedValue As Object, cellStyle As DataGridViewCellStyle, formattedValueTypeConverter As System.ComponentModel.TypeConverter, valueTypeConverter As System.ComponentModel.TypeConverter) As Object
            ' Mono is detected by the presence of the Mono.Runtime type; on other runtimes every
            ' value goes to the base parser. TryCast yields Nothing for a value that is not a
            ' String, so on Mono such a value also returns DataSourceNullValue.
            If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso String.IsNullOrEmpty(TryCast(formattedValue, String)) Then Return cellStyle.DataSourceNullValue
            Return MyBase.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter)
        End Function

    End Class

End Namespace
