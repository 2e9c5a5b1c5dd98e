' Drop-down list shown for an NLCodeBox. Assigning TargetCodeBox copies the box's DataView, column
' indices, font, sizing and colours, and subscribes the box's handlers to this list's Opening,
' Closed and DrawListCell events. Items hold only the row indices 0 to Count-1. OnDrawItem uses
' each index to read the code and text cells from the DataView and paints them side by side, split
' by a grid line, and DrawListCell subscribers may take over a cell when CustomDraw is on.
' Selection changes and clicks send the index back to the box through SetIndex, unless
' SetSelectedIndexWithNoChangeEvent has switched that off.
Imports htc = BelviVio.Pelnolor.Libs.Common

''' <summary>
''' 基本リストクラス
''' </summary>
''' <remarks></remarks>
<System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.ListBox)), _
 System.ComponentModel.ToolboxItem(False)> _
Public Class NLCodeListBox : Inherits NLPopupListBox

    ''' <summary>
    ''' Flags shared by both cells: an ampersand is drawn as itself, text stays on one line, no
    ''' padding is added, and the Graphics clip and translation are kept. The code cell uses these
    ''' flags unchanged.
    ''' </summary>
    Const TFF_DEFAULT As TextFormatFlags = TextFormatFlags.NoPrefix Or TextFormatFlags.SingleLine Or _
                                           TextFormatFlags.PreserveGraphicsClipping Or _
                                           TextFormatFlags.PreserveGraphicsTranslateTransform Or _
                                           TextFormatFlags.NoPadding

    ''' <summary>
    ''' The text cell adds EndEllipsis, so a long name is cut off with an ellipsis at the edge of
    ''' its cell.
    ''' </summary>
    Const TFF_TEXT As TextFormatFlags = TextFormatFlags.EndEllipsis Or _
                                        TFF_DEFAULT

#Region "■ フィールド"

    ''' <summary>
    ''' コード欄の幅
    ''' </summary>
    ''' <remarks></remarks>
    Private m_CodeWidth As Integer = 0

    ''' <summary>
    ''' 対象コードボックス
    ''' </summary>
    ''' <remarks></remarks>
    Private m_TargetCodeBox As NLCodeBox

    ''' <summary>
    ''' リストデータソース用データビュー
    ''' </summary>
    ''' <remarks></remarks>
    Private m_DataView As DataView

    ''' <summary>
    ''' オープンイベントハンドラー
    ''' </summary>
    ''' <remarks></remarks>
    Private m_OpeningEventHandler As EventHandler = Nothing

    ''' <summary>
    ''' クローズイベントハンドラー
    ''' </summary>
    ''' <remarks></remarks>
    Private m_ClosedEventHandler As EventHandler = Nothing

    ''' <summary>
    ''' リストセル描画イベントハンドラー
    ''' </summary>
    ''' <remarks></remarks>
    Private m_DrawListCellEventHandler As EventHandler(Of DrawListCellEventArgs) = Nothing

    ''' <summary>
    ''' 表示目標リスト数
    ''' </summary>
    ''' <remarks></remarks>
    Private m_ListCount As Integer = 8

    ''' <summary>
    ''' SelectedIndexChanged イベント有効
    ''' </summary>
    ''' <remarks></remarks>
    Private m_AcceptSelectedIndexChanged As Boolean = True

#End Region

#Region "■ イベント"

    ''' <summary>
    ''' リストセル描画イベントです。
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(True), _
     System.ComponentModel.Category("Custom"), _
     System.ComponentModel.Description("リストセル描画イベントです。")> _
    Public Event DrawListCell As EventHandler(Of DrawListCellEventArgs)

#End Region

#Region "■ コンストラクタ"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Placeholder values. The TargetCodeBox setter replaces the custom-draw flag, the grid
        ' colour and the four cell colours with values from the box.
        CustomDraw = False
        GridColor = Drawing.Color.Silver
        CodeBackColor = Color.Empty
        CodeForeColor = Color.Empty
        TextBackColor = Color.Empty
        TextForeColor = Color.Empty
        ' OwnerDrawFixed makes the ListBox call OnDrawItem for each item, using rows ItemHeight
        ' pixels high. The two-cell painting depends on this.
        DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
    End Sub

#End Region

#Region "■ 破棄関連処理"

    ''' <summary>
    ''' 破棄処理
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' Setting TargetCodeBox to Nothing goes through the setter, which unsubscribes the box's
        ' handlers and clears Items before the base class disposes.
        If (disposing) Then
            TargetCodeBox = Nothing
            ' The field is cleared directly rather than through the DataView property, so
            ' RefreshListSource does not run and Items is left alone.
            m_DataView = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region "■ 外部操作プロパティ"

    ''' <summary>
    ''' 対象コードボックス
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.DesignerSerializationVisibility _
    (System.ComponentModel.DesignerSerializationVisibility.Hidden), _
        System.ComponentModel.Browsable(False)> _
    Public Property TargetCodeBox() As NLCodeBox
        Get
            Return m_TargetCodeBox
        End Get
        Set(value As NLCodeBox)
            ' Assigning the same box again does nothing, so nothing is read from it a second time.
            ' To pick up changed settings on the same box, set Nothing first and then the box.
            If (value Is m_TargetCodeBox) = False Then
                If (value Is Nothing) = False Then
                    ' TargetViewControl is set first because the INLCodeBoxDuo TryCast below,
                    ' GetDropDownWidth and GetTargetBorderStyle all read it.
                    TargetViewControl = If(value Is Nothing, Nothing, _
                                           DirectCast(value, INLCodeBoxCore).DropDownViewControl)
                    m_TargetCodeBox = value
                    ' If the view differs from the current one, the DataView setter rebuilds Items
                    ' with one index per row.
                    DataView = value.DataView
                    ' OnDrawItem uses these two indices to read the code cell and the text cell of
                    ' each row.
                    CodeMemberNdx = DirectCast(value, INLCodeBoxCore).CodeMemberNdxAdj
                    TextMemberNdx = DirectCast(value, INLCodeBoxCore).TextMemberNdxAdj
                    Font = value.Font
                    ' Rows are one pixel taller than the font. For example, a FontHeight of 15
                    ' gives an ItemHeight of 16.
                    ItemHeight = FontHeight + 1
                    Dim dataViewCount_i As Integer = If(value.DataView Is Nothing, 0, value.DataView.Count)
                    ' The number of visible rows is MaxDropDownItems, capped by the row count and
                    ' never less than 1. With a maximum of 8: 3 rows give 3, 20 rows give 8, and 0
                    ' rows or no view give 1.
                    m_ListCount = Math.Max(Math.Min(value.MaxDropDownItems, dataViewCount_i), 1)
                    ' For example, an ItemHeight of 16 with 3 visible rows gives a Height of 52.
                    Height = ItemHeight * m_ListCount + 4
                    CustomDraw = value.CustomDraw
                    GridColor = value.GridColor
                    ' If the view control implements INLCodeBoxDuo, the code-cell width and all
                    ' four colours come from it. Otherwise the code cell takes the list's current
                    ' Width, and both cells use the list's own BackColor and ForeColor.
                    Dim Dim_duo_o As INLCodeBoxDuo = TryCast(TargetViewControl, INLCodeBoxDuo)
                    If Not (Dim_duo_o Is Nothing) Then
                        m_CodeWidth = Dim_duo_o.CodeClientRect.Width
                        CodeBackColor = Dim_duo_o.CodeBackColor
                        CodeForeColor = Dim_duo_o.CodeForeColor
                        TextBackColor = Dim_duo_o.TextBackColor
                        TextForeColor = Dim_duo_o.TextForeColor
                    Else
                        m_CodeWidth = Width
                        CodeBackColor = BackColor
                        CodeForeColor = ForeColor
                        TextBackColor = BackColor
                        TextForeColor = ForeColor
                    End If
                    ' Handlers are subscribed last, once every setting has been copied from the
                    ' box.
                    AddEventHandler(value)
                Else
                    ' Clearing happens in this order: handlers are unsubscribed, setting DataView
                    ' to Nothing empties Items, and then both references are dropped.
                    RemoveEventHandler()
                    DataView = Nothing
                    m_TargetCodeBox = Nothing
                    TargetViewControl = Nothing
                End If
            End If
        End Set
    End Property

#End Region

#Region "■ オープン/イベントハンドラー"

    ''' <summary>
    ''' イベントハンドラーを「追加」します。
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Private Sub AddEventHandler(value As NLCodeBox)
        ' Each stored delegate points at the previously assigned box, which the parameter no
        ' longer gives access to. Removing it before adding the new one leaves exactly one
        ' subscription from this method per event.
        If (m_OpeningEventHandler Is Nothing) = False Then
            RemoveHandler Opening, m_OpeningEventHandler
        End If
        ' Opening now calls the box's OnDropDown, and Closed, set up just below, calls its
        ' OnDropDownClosed.
        m_OpeningEventHandler = AddressOf value.OnDropDown
        AddHandler Opening, m_OpeningEventHandler
        If (m_ClosedEventHandler Is Nothing) = False Then
            RemoveHandler Closed, m_ClosedEventHandler
        End If
        m_ClosedEventHandler = AddressOf value.OnDropDownClosed
        AddHandler Closed, m_ClosedEventHandler
        If (m_DrawListCellEventHandler Is Nothing) = False Then
            RemoveHandler DrawListCell, m_DrawListCellEventHandler
        End If
        ' The box's OnDrawListCell receives each cell raised by OnDrawListCell while CustomDraw is
        ' on.
        m_DrawListCellEventHandler = AddressOf value.OnDrawListCell
        AddHandler DrawListCell, m_DrawListCellEventHandler
    End Sub

    ''' <summary>
    ''' イベントハンドラーを「除去」します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RemoveEventHandler()
        ' Unsubscribes and sets each field to Nothing, so a second call or a later AddEventHandler
        ' finds nothing left to remove.
        If (m_DrawListCellEventHandler Is Nothing) = False Then
            RemoveHandler DrawListCell, m_DrawListCellEventHandler
            m_DrawListCellEventHandler = Nothing
        End If
        If (m_ClosedEventHandler Is Nothing) = False Then
            RemoveHandler Closed, m_ClosedEventHandler
            m_ClosedEventHandler = Nothing
        End If
        If (m_OpeningEventHandler Is Nothing) = False Then
            RemoveHandler Opening, m_OpeningEventHandler
            m_OpeningEventHandler = Nothing
        End If
    End Sub

#End Region

#Region "■ テキストボックス関連処理"

    ''' <summary>
    ''' ドロップダウンリストの幅を取得します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function GetDropDownWidth() As Integer
        ' The duo control decides the width of the drop-down. Other view controls fall back to the
        ' base calculation.
        Dim relate_duo As INLCodeBoxDuo = TryCast(TargetViewControl, INLCodeBoxDuo)
        If (relate_duo Is Nothing) = False Then
            Return relate_duo.GetDropDownListWidth
        Else
            Return MyBase.GetDropDownWidth
        End If
    End Function

#End Region

#Region "■ 描画処理"

    ''' <summary>
    ''' 描画処理です。
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub OnDrawItem(e As System.Windows.Forms.DrawItemEventArgs)
        ' The ListBox passes -1 as the index when there is nothing to draw. In that case, or with
        ' no view, the whole row is filled with TextBackColor.
        MyBase.OnDrawItem(e)
        If (e.Index < 0) OrElse (DataView Is Nothing) Then
            Using _flush_solidBrush As New SolidBrush(TextBackColor)
                e.Graphics.FillRectangle(_flush_solidBrush, e.Bounds)
            End Using
        Else
            ' The row is split into a code cell of m_CodeWidth pixels, a one-pixel gap and a text
            ' cell taking the rest. For example, bounds at X 0 with width 200 and a code width of
            ' 60 give a code cell 0–60, a gap pixel at 60, and a text cell starting at 61 with
            ' width 139.
            Dim _codeWidth_i As Integer = m_CodeWidth, pd_width_i As Integer = 1
            Dim dmy_r1 As New Rectangle(e.Bounds.X, e.Bounds.Y, _codeWidth_i, e.Bounds.Height)
            Dim dmy_r2 As New Rectangle(e.Bounds.X + _codeWidth_i + pd_width_i, e.Bounds.Y, _
                                        e.Bounds.Width - _codeWidth_i - pd_width_i, e.Bounds.Height)
            ' This is true when State does not hold the Selected flag. Selected switches both
            ' cells to the colours in e.
            Dim _no_select_b As Boolean = (e.State And System.Windows.Forms.DrawItemState.Selected) = 0
            ' The item index is also the DataView row index, because RefreshListSource filled
            ' Items with 0 to Count-1.
            Dim cellValue_o As System.Data.DataRowView = Me.DataView.Item(e.Index)
            ' ToString turns a DBNull cell into an empty string.
            Dim cd_str As String = cellValue_o(CodeMemberNdx).ToString
            Dim nm_str As String = cellValue_o(TextMemberNdx).ToString
            ' Column index 0 is the code cell and 1 is the text cell. Unselected rows use the
            ' configured per-cell colours, while a selected row uses the highlight colours from e
            ' for both cells.
            Dim dmy_cell_args() As DrawListCellEventArgs = _
                      {New DrawListCellEventArgs(e.Graphics, dmy_r1, e.Index, 0) With _
                          {.Font = e.Font, .State = e.State, .Text = cd_str, .TextFormatFlags = TFF_DEFAULT, _
                           .BackColor = If(_no_select_b, CodeBackColor, e.BackColor), _
                           .ForeColor = If(_no_select_b, CodeForeColor, e.ForeColor)}, _
                       New DrawListCellEventArgs(e.Graphics, dmy_r2, e.Index, 1) With _
                          {.Font = e.Font, .State = e.State, .Text = nm_str, .TextFormatFlags = TFF_TEXT, _
                           .BackColor = If(_no_select_b, TextBackColor, e.BackColor), _
                           .ForeColor = If(_no_select_b, TextForeColor, e.ForeColor)}}
            ' With CustomDraw on, DrawListCell is raised for the code cell and then the text cell.
            ' A subscriber can set Handled to skip the default painting of that cell, or change
            ' Text, Font, colours or flags that the default painting then uses.
            If (CustomDraw) Then
                For Each _args_o In dmy_cell_args
                    OnDrawListCell(_args_o)
                Next
            End If
            ' Default painting fills the cell and then draws the text inset 2 pixels on each side.
            ' A cell 60 pixels wide gets a text area 56 pixels wide.
            If dmy_cell_args(0).Handled = False Then
                With dmy_cell_args(0)
                    Using _flush_solidBrush As New SolidBrush(.BackColor) : .Graphics.FillRectangle(_flush_solidBrush, .Bounds) : End Using
                    Dim _paf_rct As Rectangle = .Bounds
                    _paf_rct.X += 2 : _paf_rct.Width -= 4
                    TextRenderer.DrawText(.Graphics, .Text, .Font, _paf_rct, .ForeColor, .TextFormatFlags)
                End With
            End If
            ' The text cell is inset 3 pixels on each side, so a 139-pixel cell draws its text in
            ' 133 pixels.
            If dmy_cell_args(1).Handled = False Then
                With dmy_cell_args(1)
                    Using _flush_solidBrush As New SolidBrush(.BackColor) : .Graphics.FillRectangle(_flush_solidBrush, .Bounds) : End Using
                    Dim _paf_rct As Rectangle = .Bounds
                    _paf_rct.X += 3 : _paf_rct.Width -= 6
                    TextRenderer.DrawText(.Graphics, .Text, .Font, _paf_rct, .ForeColor, .TextFormatFlags)
                End With
            End If
            ' The grid line is drawn even when a subscriber handled both cells. It falls on
            ' r1.Right, the gap pixel, and stops at Bottom - 1 so it stays inside the row.
            Using _pen_o As New Pen(GridColor)
                e.Graphics.DrawLine(_pen_o, New Point(dmy_r1.Right, dmy_r1.Top), New Point(dmy_r1.Right, dmy_r1.Bottom - 1))
            End Using
        End If
    End Sub

    ''' <summary>
    ''' リストセル描画イベントを起動します。
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub OnDrawListCell(e As DrawListCellEventArgs)
        ' While a box is assigned, its OnDrawListCell is among the subscribers here, through
        ' AddEventHandler.
        RaiseEvent DrawListCell(Me, e)
    End Sub

#End Region

#Region "■ ボーダー描画処理"

    ''' <summary>
    ''' ボーダースタイルを取得します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function GetTargetBorderStyle() As System.Windows.Forms.BorderStyle
        ' This only changes the result when the view control is an NLCodeTextBox. Fixed3D is used
        ' when that box is Fixed3D and the base style is not FixedSingle, and FixedSingle in every
        ' other case. For example, box Fixed3D with base None gives Fixed3D, and box None gives
        ' FixedSingle.
        Dim ret As Windows.Forms.BorderStyle = MyBase.GetTargetBorderStyle
        Dim relate_toolcp As NLCodeTextBox = TryCast(TargetViewControl, NLCodeTextBox)
        If (relate_toolcp Is Nothing) = False Then
            If (relate_toolcp.BorderStyle = Windows.Forms.BorderStyle.Fixed3D AndAlso _
                ret <> Windows.Forms.BorderStyle.FixedSingle) Then
                ret = Windows.Forms.BorderStyle.Fixed3D
            Else
                ret = Windows.Forms.BorderStyle.FixedSingle
            End If
        End If
        Return ret
    End Function

#End Region

#Region "■ データソース関連処理"

    ''' <summary>
    ''' データソースビュー
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.DesignerSerializationVisibility _
           (System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False)> _
    Public Property DataView() As System.Data.DataView
        Get
            Return m_DataView
        End Get
        Set(value As DataView)
            ' Only replacing the view with a different object rebuilds Items. Rows added to or
            ' removed from the same view do not reach the list through this setter.
            If (m_DataView Is value) = False Then
                m_DataView = value
                RefreshListSource()
            End If
        End Set
    End Property

    ''' <summary>
    ''' 現在読み込まれているデータソースをクリアして、ListBox を再生成します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RefreshListSource()
        ' Items hold Integer indices as objects, not the rows themselves; OnDrawItem looks the row
        ' data up by index. BeginUpdate and EndUpdate stop repainting during the rebuild, and the
        ' Finally block ends the update even if AddRange throws.
        If Not (DataView Is Nothing) Then
            BeginUpdate()
            Try
                Items.Clear()
                Dim count_i As Integer = If(DataView Is Nothing, 0, DataView.Count)
                ' For example, a Count of 3 produces the items 0, 1 and 2.
                Dim dmy_ary() As Object = (From int_i As Object In Enumerable.Range(0, count_i)).ToArray
                Items.AddRange(dmy_ary)
            Finally
                EndUpdate()
            End Try
        Else
            ' With no view, the list is simply emptied.
            Items.Clear()
        End If
    End Sub

#End Region

#Region "■ インデックス変更処理"

    ''' <summary>
    ''' Moves the selection without running OnSelectedIndexChanged's work, so neither the base
    ''' SelectedIndexChanged event nor SetIndex on the box is triggered. The old flag is restored
    ''' afterwards rather than set to True, so a call nested inside another suppressed change keeps
    ''' the outer suppression.
    ''' </summary>
    Friend Sub SetSelectedIndexWithNoChangeEvent(index As Integer)
        Dim no_action_b As Boolean = m_AcceptSelectedIndexChanged
        m_AcceptSelectedIndexChanged = False
        Try
            Me.SelectedIndex = index
        Finally
            m_AcceptSelectedIndexChanged = no_action_b
        End Try
    End Sub

    ''' <summary>
    ''' インデックス変更時の処理です。
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnSelectedIndexChanged(e As System.EventArgs)
        ' While suppressed, the base call is skipped too, so SelectedIndexChanged subscribers see
        ' nothing either.
        If m_AcceptSelectedIndexChanged Then
            MyBase.OnSelectedIndexChanged(e)
            If (TargetCodeBox Is Nothing) = False Then
                ' Sends the new index, possibly -1, to the box together with True.
                DirectCast(TargetCodeBox, INLCodeBoxCore).SetIndex(Me.SelectedIndex, True)
            End If
        End If
    End Sub

#End Region

#Region "■ リストアイテムクリック時"

    ''' <summary>
    ''' リストアイテムクリック時処理です。
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnListItemClick(e As System.EventArgs)
        ' A click sets the box's index, selects all of its text, and closes the list. HideList
        ' runs even when no box is assigned.
        If (TargetCodeBox Is Nothing) = False Then
            With TargetCodeBox
                DirectCast(TargetCodeBox, INLCodeBoxCore).SetIndex(Me.SelectedIndex, True)
                .SelectAll()
            End With
        End If
        HideList()
    End Sub

#End Region

#Region "■ ヘルパーメソッド"

    ''' <summary>
    ''' トップインデックスを調節します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AdjustTopIndex()
        ' If the selection lies within the first m_ListCount rows, the list scrolls to the top.
        ' Otherwise the selected row is placed three rows below the top. With m_ListCount at 8,
        ' SelectedIndex 12 gives TopIndex 9, and a SelectedIndex of -1 gives 0.
        If (SelectedIndex < m_ListCount) Then
            TopIndex = 0
        Else
            TopIndex = SelectedIndex - 3
        End If
    End Sub

#End Region

#Region "■ 外部設定可能プロパティ(非表示)"

    ''' <summary>
    ''' カスタムドローの有無
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False)> _
    Public Property CustomDraw As Boolean

    ''' <summary>
    ''' コードメンバーNo.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False)> _
    Public Property CodeMemberNdx As Integer

    ''' <summary>
    ''' テキストメンバーNo.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
    System.ComponentModel.Browsable(False)> _
    Public Property TextMemberNdx As Integer

    ''' <summary>
    ''' グリッド色
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False)> _
    Public Property GridColor As Color

    ''' <summary>
    ''' コード欄バックカラー
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False)> _
    Public Property CodeBackColor As Color

    ''' <summary>
    ''' コード欄フォアカラー
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False)> _
    Public Property CodeForeColor As Color

    ''' <summary>
    ''' テキスト欄バックカラー
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
        System.ComponentModel.Browsable(False)> _
    Public Property TextBackColor As Color

    ''' <summary>
    ''' テキスト欄フォアカラー
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.DesignerSerializationVisibility _
          (System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False)> _
    Public Property TextForeColor As Color

#End Region

End Class

''' <summary>
''' ドローリストセルイベント用パラメーター
''' </summary>
''' <remarks></remarks>
Public Class DrawListCellEventArgs : Inherits System.ComponentModel.HandledEventArgs

#Region "■ フィールド"

    ''' <summary>
    ''' グラフィックオブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    Private m_Graphics As Graphics

#End Region

#Region "■ プロパティ"

    ''' <summary>
    ''' 矩形領域
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property m_Bounds As Rectangle

    ''' <summary>
    ''' 行インデックス(読取専用)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property m_RowIndex As Integer

    ''' <summary>
    ''' 列インデックス(読取専用)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property m_ColumnIndex As Integer

#End Region

#Region "■ コンストラクタ"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="graphics_p">グラフィックオブジェクト</param>
    ''' <param name="bounds_p">矩形領域</param>
    ''' <param name="rowIndex_p">行インデックス</param>
    ''' <param name="columIndex_p">列インデックス</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal graphics_p As Graphics, ByVal bounds_p As Rectangle, _
                   ByVal rowIndex_p As Integer, ByVal columIndex_p As Integer)
        ' These four values cannot be changed after construction. Font, State, colours, Text and
        ' flags are set afterwards through the object initializer in OnDrawItem.
        m_Graphics = graphics_p
        m_Bounds = bounds_p
        m_RowIndex = rowIndex_p
        m_ColumnIndex = columIndex_p
    End Sub

#End Region

#Region "■ 外部操作プロパティ（読取専用）"

    ''' <summary>
    ''' グラフィックオブジェクトを戻します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Graphics As Graphics
        Get
            ' This is the Graphics from the DrawItemEventArgs, so it is only valid while the item
            ' is being painted.
            Return m_Graphics
        End Get
    End Property

    ''' <summary>
    ''' 矩形領域を戻します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Bounds As Rectangle
        Get
            ' These are the bounds of this one cell, not of the whole row.
            Return m_Bounds
        End Get
    End Property

    ''' <summary>
    ''' 行インデックスを戻します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property RowIndex As Integer
        Get
            ' The same value as the ListBox item index and the DataView row index.
            Return m_RowIndex
        End Get
    End Property

    ''' <summary>
    ''' 列インデックスを戻します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ColumnIndex As Integer
        Get
            ' 0 for the code cell, 1 for the text cell.
            Return m_ColumnIndex
        End Get
    End Property

#End Region

#Region "■ 外部操作プロパティ（読取/書込み）"

    ''' <summary>
    ''' フォント
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Font As Font

    ''' <summary>
    ''' ドローアイテムステート
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property State As DrawItemState

    ''' <summary>
    ''' 背景色
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BackColor As Color

    ''' <summary>
    ''' 文字色
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ForeColor As Color

    ''' <summary>
    ''' 描画文字列
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Text As String

    ''' <summary>
    ''' 描画フォーマットフラバー
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TextFormatFlags As TextFormatFlags = TextFormatFlags.Default

#End Region

End Class
