' Defines a grid column whose cells must be DgvCodeTextBoxCellPx and which holds the settings
' those cells read when formatting, painting and starting an edit. These settings are code length,
' code and text member names, face style, custom-draw flag and the lookup DataView. The editing
' control's list-drawing callback comes back through FireDrawListCell and is raised from the
' column as DrawListCell.
Imports System.ComponentModel
Imports BelviVio.Pelnolor.Libs.Controls

Namespace Controls

    ''' <summary>コードとテキストを表示する列です。</summary>
    <ToolboxBitmap(GetType(DataGridViewComboBoxColumn))>
    Public Class DgvCodeTextBoxColumnPx
        Inherits DataGridViewColumn

        ''' <summary>
        ''' One character by default; GetCodeBorderBounds sizes the code box from CodeLength.
        ''' </summary>
        Private Const DEFAULT_CODE_LENGTH As Integer = 1     ' コードのデフォルト長

#Region "イベント"

        ''' <summary>DropDownList のセルを描画する必要があるときに発生します。</summary>
        <Browsable(True)>
        <Category("Custom")>
        <Description("DropDownList のセルを描画する必要があるときに発生します。")>
        Public Event DrawListCell As EventHandler(Of DrawListCellEventArgs)

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタです。
        ''' </summary>
        Public Sub New()
            ' The template cell is copied for each row of this column.
            MyBase.New(New DgvCodeTextBoxCellPx)
            Me.CodeLength = DEFAULT_CODE_LENGTH
            Me.CustomDraw = False
        End Sub

#End Region

#Region "インスタンスの破棄"

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                ' Drops the column's reference to the DataView on disposal; the view itself is not
                ' disposed here.
                Me.DataView = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub

#End Region

        Public Overrides Function Clone() As Object
            ' The base creates the copy, and each property added by this class is copied
            ' explicitly. The DataView reference is shared with the copy, not duplicated.
            Dim col = DirectCast(MyBase.Clone(), DgvCodeTextBoxColumnPx)
            col.CodeLength = Me.CodeLength
            col.CodeMember = Me.CodeMember
            col.TextMember = Me.TextMember
            col.FaceStyle = Me.FaceStyle
            col.CustomDraw = Me.CustomDraw
            col.DataView = Me.DataView
            Return col
        End Function

        Public Overrides Property CellTemplate As DataGridViewCell
            Get
                Return MyBase.CellTemplate
            End Get
            Set(value As DataGridViewCell)
                ' Any other cell type, and Nothing as well, is rejected with InvalidCastException,
                ' because the cells cast their column and values to this family's types.
                If Not TypeOf value Is DgvCodeTextBoxCellPx Then
                    Throw New InvalidCastException("DgvCodeTextBoxCellPx 型が必要です。")
                End If
                MyBase.CellTemplate = value
            End Set
        End Property

#Region "コントロールイベント"

        ''' <summary>
        ''' Called through the handler assigned in InitializeEditingControl; the column replaces the
        ''' original sender with itself.
        ''' </summary>
        Friend Sub FireDrawListCell(sender As Object, e As DrawListCellEventArgs)
            RaiseEvent DrawListCell(Me, e)
        End Sub

#End Region

#Region "プロパティ"

        ''' <summary>検索コードの長さ</summary>
        <Browsable(True)>
        <Category("Behavior")>
        <Description("コードの文字数を示します。")>
        <DefaultValue(DEFAULT_CODE_LENGTH)>
        Public Property CodeLength As Integer

        ''' <summary>コード プロパティ名</summary>
        <Browsable(True)>
        <Category("Data")>
        <Description("コードの値として使用するプロパティを示します。")>
        <DefaultValue("")>
        Public Property CodeMember As String

        ''' <summary>値 プロパティ名</summary>
        <Browsable(True)>
        <Category("Data")>
        <Description("テキストの値として使用するプロパティを示します。")>
        <DefaultValue("")>
        Public Property TextMember As String

        ''' <summary>コード欄の表示スタイル</summary>
        <Browsable(True)>
        <Category("Appearance")>
        <Description("表示スタイルを示します。")>
        <DefaultValue(GetType(FaceStyle), "CodeTextButton")>
        Public Property FaceStyle As FaceStyle

        ''' <summary>描画方法を示します。</summary>
        ''' <returns>True：独自の描画を行う。False：DropDownList の描画を使用する。</returns>
        <Browsable(True)>
        <Category("Custom")>
        <Description("独自の描画を行うかのフラグを示します。")>
        <DefaultValue(False)>
        Public Property CustomDraw As Boolean

        ''' <summary>バインディング元 DataView</summary>
        <Browsable(False)>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property DataView As DataView

#End Region
    End Class
End Namespace
