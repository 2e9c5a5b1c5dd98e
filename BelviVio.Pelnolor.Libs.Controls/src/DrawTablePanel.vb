' Extends TableLayoutPanel with a list of per-cell entries (DtpCellInfo) that it paints itself:
' background, text and chosen border edges. On each paint, the nested CellMatrix turns the panel's
' current column widths and row heights into a pixel rectangle for each entry, and PaintCell draws
' only the entries that meet the clip rectangle. DtpCellInfoCollection holds the entries and finds
' them by key or by exact origin cell. SetCellText and InvalidateCell use those lookups to change
' text and repaint just the affected area. Each DtpCellInfo caches a TextFormatFlags value,
' rebuilt from its alignment, wrap and ellipsis settings, which PaintCell hands to TextRenderer.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Drawing.Design

''' <summary>
''' セル描画機能を加えたTableLayoutPanelです。
''' </summary>
<ToolboxItem(True), _
ToolboxBitmapAttribute(GetType(TableLayoutPanel)), _
Description("セル描画機能を加えたTableLayoutPanelです。"), _
DefaultProperty("CellInfos")> _
Public Class DrawTablePanel
    Inherits TableLayoutPanel

    ''' <summary>
    ''' Pen width for cell borders. It is also the inset, in pixels, that GetTextRectangle reserves
    ''' for each bordered edge and then once more on every side.
    ''' </summary>
    Private Const BORDER_WIDTH As Integer = 1

    ''' <summary>
    ''' Entries are painted in list order, and each one fills its background first. Where spans
    ''' overlap, the later entry draws over the earlier one.
    ''' </summary>
    Private m_CellInfos As New DtpCellInfoCollection(Me)

    ''' <summary>
    ''' One colour for the borders of all cells; entries carry no border colour of their own.
    ''' </summary>
    Private m_BorderColor As System.Drawing.Color = Color.DarkGray
    Private m_IsDisposed As Boolean = False

    Public Sub New()
        ' Set here to match the DefaultValue(True) on the shadowing DoubleBuffered property, so
        ' the designer does not serialize it while it is unchanged.
        MyBase.DoubleBuffered = True
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        m_IsDisposed = True
        MyBase.Dispose(disposing)
    End Sub

    Protected Overrides Sub ScaleControl(ByVal factor As SizeF, ByVal specified As System.Windows.Forms.BoundsSpecified)
        ' Each cell's Padding is replaced by DpiFunc.FactoredPadding's result for the same factor
        ' and bounds that the base class then receives.
        For Each info As DtpCellInfo In CellInfos
            info.Padding = DpiFunc.FactoredPadding(info.Padding, factor, specified)
        Next
        MyBase.ScaleControl(factor, specified)
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' Requests a layout pass straight after creation; painting reads GetColumnWidths and
        ' GetRowHeights, which come from the panel's layout.
        PerformLayout()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        ' Any exception raised while measuring or drawing ends the loop silently, so later entries
        ' stay unpainted for this pass.
        Try
            ' A new matrix is built on each paint, so bounds follow the current column widths, row
            ' heights and border style.
            Dim matrix As New CellMatrix(GetColumnWidths(), GetRowHeights(), Me.CellBorderStyle)
            For Each info As DtpCellInfo In m_CellInfos
                Dim bounds As Rectangle = matrix.GetBounds(info.Cell.Column, info.Cell.Row, info.ColumnSpan, info.RowSpan)
                ' Entries outside the invalidated area are skipped, so after an InvalidateCell
                ' call only the entries meeting that cell's rectangle are redrawn.
                If e.ClipRectangle.IntersectsWith(bounds) Then
                    PaintCell(e.Graphics, info, bounds)
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub


#Region "描画処理"

    ''' <summary>
    ''' Draws one entry in three layers inside bounds_p: fill, then text, then border, so border
    ''' lines sit on top of the fill and the text.
    ''' </summary>
    Private Sub PaintCell(ByVal g As Graphics, ByVal info As DtpCellInfo, ByRef bounds_p As Rectangle)
        ' Color_Empty (all ARGB components zero) means inherit, so the panel's BackColor is used
        ' instead. Color equality also compares named-colour state, so a cell set to
        ' Color.Transparent does not count as empty and is filled with Transparent.
        Dim backColor As System.Drawing.Color

        '背景を塗る
        backColor = CType(IIf(info.BackColor = DtpCellInfo.Color_Empty, Me.BackColor, info.BackColor), System.Drawing.Color)
        Using b As New SolidBrush(backColor)
            g.FillRectangle(b, bounds_p)
        End Using
        '文字を描画する
        If Not String.IsNullOrEmpty(info.Text) Then
            Dim rect As System.Drawing.Rectangle = bounds_p
            'パディングを考慮する
            rect = GetTextRectangle(rect, info)
            ' Same inherit rule as the background: Color_Empty falls back to the panel's
            ' ForeColor. Text uses the panel's Font, as there is no per-cell font.
            Dim foreColor As System.Drawing.Color = CType(IIf(info.ForeColor = DtpCellInfo.Color_Empty, Me.ForeColor, info.ForeColor), System.Drawing.Color)
            TextRenderer.DrawText(g, info.Text, Font, _
                rect, foreColor, _
                info.TextFormatFlags)
        End If

        '枠を描く()
        If info.BorderEdge <> BorderEdges.None Then
            Dim borderOffset As Integer = 0
            ' One pixel narrower and shorter because a one-pixel DrawRectangle covers Width+1 by
            ' Height+1 pixels. For example, bounds (0,0,100,20) give myRect (0,0,99,19), whose
            ' outline spans x 0–99 and y 0–19, exactly inside the cell.
            Dim myRect As New System.Drawing.Rectangle( _
                bounds_p.Left + borderOffset, bounds_p.Top + borderOffset, bounds_p.Width - BORDER_WIDTH, bounds_p.Height - BORDER_WIDTH)
            Using pen_p As New Pen(m_BorderColor, BORDER_WIDTH)
                ' All draws the outline directly. Any other combination draws the same outline but
                ' clips it to one-pixel strips along the chosen edges, so only those sides show.
                If info.BorderEdge = BorderEdges.All Then
                    g.DrawRectangle(pen_p, myRect)
                Else
                    Using region As New Region
                        ' A new Region is infinite; MakeEmpty makes it empty so that the Union
                        ' calls below add only the selected strips.
                        region.MakeEmpty()
                        Dim clipRect As Rectangle = bounds_p
                        If CBool(info.BorderEdge And BorderEdges.Left) Then
                            region.Union(New Rectangle(clipRect.X, clipRect.Y, BORDER_WIDTH, clipRect.Height))
                        End If
                        If CBool(info.BorderEdge And BorderEdges.Top) Then
                            region.Union(New Rectangle(clipRect.X, clipRect.Y, clipRect.Width, BORDER_WIDTH))
                        End If
                        If CBool(info.BorderEdge And BorderEdges.Right) Then
                            region.Union(New Rectangle((clipRect.Right - BORDER_WIDTH), clipRect.Y, BORDER_WIDTH, clipRect.Height))
                        End If
                        If CBool(info.BorderEdge And BorderEdges.Bottom) Then
                            region.Union(New Rectangle(clipRect.X, (clipRect.Bottom - BORDER_WIDTH), clipRect.Width, BORDER_WIDTH))
                        End If
                        ' The Graphics.Clip getter returns a copy of the current clip. That copy
                        ' is put back after drawing and then disposed, so later cells in OnPaint
                        ' draw under the original clip.
                        Dim clip As System.Drawing.Region = g.Clip
                        Try
                            g.Clip = region
                            g.DrawRectangle(pen_p, myRect)
                        Finally
                            g.Clip = clip
                            clip.Dispose()
                        End Try
                    End Using
                End If
            End Using
        End If

    End Sub


    ''' <summary>
    ''' Shrinks the cell rectangle by one pixel per bordered edge, then by one more pixel on every
    ''' side, then by the cell's Padding. Example: bounds (0,0,100,20), edges Left|Top, Padding 2 on
    ''' all sides. The Top and Left steps give (1,1,99,19), Inflate gives (2,2,97,17), and Padding
    ''' gives (4,4,93,13). For All, the first Inflate has the same effect as the four edge steps.
    ''' Small cells with large padding can end with a zero or negative size.
    ''' </summary>
    Private Function GetTextRectangle(ByVal rect As System.Drawing.Rectangle, ByVal info As DtpCellInfo) As System.Drawing.Rectangle
        If info.BorderEdge = BorderEdges.All Then
            rect.Inflate(-BORDER_WIDTH, -BORDER_WIDTH)
        Else
            If CBool(info.BorderEdge And BorderEdges.Bottom) Then
                rect.Height -= BORDER_WIDTH
            End If
            If CBool(info.BorderEdge And BorderEdges.Right) Then
                rect.Width -= BORDER_WIDTH
            End If
            If CBool(info.BorderEdge And BorderEdges.Top) Then
                rect.Y += BORDER_WIDTH
                rect.Height -= BORDER_WIDTH
            End If
            If CBool(info.BorderEdge And BorderEdges.Left) Then
                rect.X += BORDER_WIDTH
                rect.Width -= BORDER_WIDTH
            End If
        End If
        rect.Inflate(-BORDER_WIDTH, -BORDER_WIDTH)
        rect.X += info.Padding.Left
        rect.Y += info.Padding.Top
        rect.Width -= info.Padding.Horizontal
        rect.Height -= info.Padding.Vertical
        Return rect
    End Function


#End Region

#Region "Function"


    ''' <summary>
    ''' Finds the entry by key, replaces its text and repaints its area together with any child
    ''' controls there. An unknown, empty or Nothing key throws KeyNotFoundException, because
    ''' FindCellInfo never matches entries whose Key is empty.
    ''' </summary>
    Public Sub SetCellText(ByVal key As String, ByVal text_p As String) 'あってもいいや、
        Dim cellInfo As DtpCellInfo = m_CellInfos.FindCellInfo(key)
        If cellInfo Is Nothing Then
            Throw New KeyNotFoundException(String.Format("セル情報内にキー:{0}が存在しません。", key))
        End If

        cellInfo.Text = text_p
        InvalidateCell(cellInfo, True)
    End Sub

    ''' <summary>
    ''' Formats value_p with a .NET format string given without braces, then sets the text by key.
    ''' Nothing or DBNull gives an empty text.
    ''' </summary>
    Public Sub SetCellText(ByVal key As String, ByVal value_p As Object, ByVal format As String)
        SetCellText(key, GetFormattedValue(value_p, format))
    End Sub

    ''' <summary>
    ''' Wraps format into a composite item. For example, value 1234.5 with "N1" becomes
    ''' String.Format("{0:N1}", 1234.5), which is "1,234.5" under a culture that groups with commas.
    ''' An empty format falls back to "{0}".
    ''' </summary>
    Private Shared Function GetFormattedValue(ByVal value_p As Object, ByVal format As String) As String
        If (value_p Is Nothing OrElse TypeOf value_p Is System.DBNull) Then
            Return ""
        End If

        Dim s As String
        If Not String.IsNullOrEmpty(format) Then
            s = "{0:" & format & "}"
        Else
            s = "{0}"
        End If
        Return String.Format(s, value_p)
    End Function

    ''' <summary>
    ''' Matches only an entry whose Cell equals (columnIndex, rowIndex) exactly. A position covered
    ''' by another entry's span, but not at that entry's origin, is not found and throws
    ''' ArgumentException. When several entries share one position, the first in the list is
    ''' changed.
    ''' </summary>
    Public Sub SetCellText(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal text_p As String)
        Dim cellInfo As DtpCellInfo = m_CellInfos.FindCellInfo(columnIndex, rowIndex)
        If cellInfo Is Nothing Then
            '見つからなければ例外を投げる。
            Throw New ArgumentException(String.Format("セル(x:{0},y:{1})にセル情報が設定されていません。", columnIndex, rowIndex))
        End If

        cellInfo.Text = text_p
        InvalidateCell(cellInfo, True)
    End Sub

    ''' <summary>
    ''' Repaints the cell's area without invalidating child controls.
    ''' </summary>
    Public Overloads Sub InvalidateCell(ByVal cellInfo As DtpCellInfo)
        InvalidateCell(cellInfo, False)
    End Sub

    ''' <summary>
    ''' Silently ignores Nothing and entries not held by this panel's collection. The area is
    ''' computed as in OnPaint, so it covers the whole span.
    ''' </summary>
    Public Overloads Sub InvalidateCell(ByVal cellInfo As DtpCellInfo, ByVal invalidateChildren As Boolean)
        If cellInfo Is Nothing Then Return
        If Not m_CellInfos.Contains(cellInfo) Then Return 'リストにない指定は無効とする。

        Dim cellMatrix As New CellMatrix(GetColumnWidths(), GetRowHeights(), Me.CellBorderStyle)
        Dim rect As Rectangle = cellMatrix.GetBounds(cellInfo.Cell.Column, cellInfo.Cell.Row, cellInfo.ColumnSpan, cellInfo.RowSpan)
        Invalidate(rect, invalidateChildren)
    End Sub

    ''' <summary>
    ''' An unknown key makes FindCellInfo return Nothing, which is ignored here, whereas SetCellText
    ''' throws for it.
    ''' </summary>
    Public Overloads Sub InvalidateCell(ByVal key As String)
        InvalidateCell(m_CellInfos.FindCellInfo(key))
    End Sub

    Public Overloads Sub InvalidateCell(ByVal key As String, ByVal invalidateChildren As Boolean)
        InvalidateCell(m_CellInfos.FindCellInfo(key), invalidateChildren)
    End Sub

#End Region

#Region "Property"

    ''' <summary>
    ''' Read-only. DesignerSerializationVisibility.Content makes the designer write the entries into
    ''' the existing collection rather than assign a new one.
    ''' </summary>
    <Browsable(True), Category("Custom"), Description("セル情報の項目です。"), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
     Public ReadOnly Property CellInfos() As DtpCellInfoCollection
        <DebuggerHidden()> Get
            Return m_CellInfos
        End Get
    End Property

    ''' <summary>
    ''' The setter only stores the colour and does not repaint; borders change on the next paint.
    ''' </summary>
    <Browsable(True), Category("Appearance"), DefaultValue(GetType(Color), "DarkGray"), Description("セル情報の枠線の色です。")> _
    Public Property BorderColor() As Color
        <DebuggerHidden()> Get
            Return m_BorderColor
        End Get
        Set(ByVal value As Color)
            m_BorderColor = value
        End Set
    End Property

    ''' <summary>
    ''' ダブルバッファリングを行うかを決定します。
    ''' </summary>
    <Browsable(True), Category("Appearance"), Description("ダブルバッファリングを行うかを決定します。"), _
     DefaultValue(True)> _
    Public Shadows Property DoubleBuffered() As Boolean
        <DebuggerHidden()> Get
            ' Exposes the protected base property publicly so it can be set in the designer; the
            ' constructor starts it as True.
            Return MyBase.DoubleBuffered
        End Get
        Set(ByVal value As Boolean)
            MyBase.DoubleBuffered = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Computes pixel rectangles from per-column widths and per-row heights, adding
    ''' m_CellBorderWidth for every internal grid line crossed.
    ''' </summary>
    Private Class CellMatrix

        Private m_Widths As Integer()
        Private m_Heights As Integer()
        Private m_CellBorderStyle As TableLayoutPanelCellBorderStyle
        Private m_CellBorderWidth As Integer
        Public Sub New(ByVal widths_p As Integer(), ByVal heights_p As Integer(), ByVal cellBorderStyle_p As TableLayoutPanelCellBorderStyle)
            m_Widths = widths_p
            m_Heights = heights_p
            m_CellBorderStyle = cellBorderStyle_p
            m_CellBorderWidth = GetCellBorderWidth(cellBorderStyle_p)
        End Sub

        Private Shared Function GetCellBorderWidth(ByVal cellBorderStyle_p As TableLayoutPanelCellBorderStyle) As Integer

            Return 0

        End Function

        Public Function GetBounds(ByVal columnIndex As Integer, ByVal rowIndex As Integer) As Rectangle
            Return GetBounds(columnIndex, rowIndex, 1, 1)
        End Function

        ''' <summary>
        ''' Start indices past the last column or row are clamped to it, and spans are cut at the
        ''' grid's end. X is the sum of the widths before columnIndex, and the width is the sum over
        ''' the spanned columns. Example with widths {50,80,30} and a zero border width: column 1
        ''' with span 3 clamps its last column from 3 to 2, giving X 50 and width 80+30 = 110.
        ''' Negative indices or empty arrays make the array access throw.
        ''' </summary>
        Public Function GetBounds(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal columnSpan As Integer, ByVal rowSpan As Integer) As Rectangle
            If columnIndex > (m_Widths.Length - 1) Then
                columnIndex = (m_Widths.Length - 1)
            End If
            If rowIndex > (m_Heights.Length - 1) Then
                rowIndex = (m_Heights.Length - 1)
            End If
            Dim columnIndexCited As Integer = (columnIndex + columnSpan - 1)
            Dim rowIndexCited As Integer = (rowIndex + rowSpan - 1)
            If columnIndexCited > (m_Widths.Length - 1) Then
                columnIndexCited = (m_Widths.Length - 1)
            End If
            If rowIndexCited > (m_Heights.Length - 1) Then
                rowIndexCited = (m_Heights.Length - 1)
            End If

            Dim boundsLocation As New Point
            Dim boundsSize As Size
            For x As Integer = 0 To (columnIndex - 1)
                boundsLocation.X += (m_Widths(x) + m_CellBorderWidth)
            Next
            For y As Integer = 0 To (rowIndex - 1)
                boundsLocation.Y += (m_Heights(y) + m_CellBorderWidth)
            Next
            boundsSize = New Size(m_Widths(columnIndex), m_Heights(rowIndex))
            For x As Integer = (columnIndex + 1) To columnIndexCited
                boundsSize.Width += (m_CellBorderWidth + m_Widths(x))
            Next
            For y As Integer = (rowIndex + 1) To rowIndexCited
                boundsSize.Height += (m_CellBorderWidth + m_Heights(y))
            Next

            Return New Rectangle(boundsLocation, boundsSize)
        End Function
    End Class
End Class


''' <summary>
''' List of cell entries owned by one DrawTablePanel. Only code in this assembly can create it, and
''' it needs a non-null owner. Duplicate keys or positions are allowed, and lookups return the first
''' match in list order.
''' </summary>
Public Class DtpCellInfoCollection
    Inherits List(Of DtpCellInfo)

    Private m_Parent As DrawTablePanel

    Friend Sub New(ByVal parent_p As DrawTablePanel)
        If parent_p Is Nothing Then Throw New ArgumentNullException("parent_p")
        m_Parent = parent_p
    End Sub

    Public Overloads Sub AddRange(ByVal values() As DtpCellInfo)
        MyBase.AddRange(values)
    End Sub

    ''' <summary>
    ''' Entries with an empty Key are skipped, so searching for an empty key finds nothing.
    ''' </summary>
    Public Function FindCellInfo(ByVal key As String) As DtpCellInfo
        For Each info As DtpCellInfo In Me
            If Not String.IsNullOrEmpty(info.Key) AndAlso info.Key = key Then
                Return info
            End If
        Next
        Return Nothing
    End Function

    Public Function FindCellInfo(ByVal columnIndex As Integer, ByVal rowIndex As Integer) As DtpCellInfo
        Dim position As New TableLayoutPanelCellPosition(columnIndex, rowIndex)
        For i As Integer = 0 To (Count - 1)
            If Item(i).Cell = position Then
                Return Item(i)
            End If
        Next
        Return Nothing
    End Function

    Public Overloads Function ContainsKey(ByVal key As String) As Boolean
        Return (FindCellInfo(key) IsNot Nothing)
    End Function

End Class

''' <summary>
''' One painted cell area: origin cell, spans, lookup key, colours, text, alignment and border
''' edges.
''' </summary>
<DesignTimeVisible(False)> _
Public Class DtpCellInfo

#Region "コンストラクタ"

    Public Sub New()
        ' Field initializers run before this body, so the flags are built from the defaults:
        ' TopLeft, no wrap, no ellipsis.
        RefreshTextFormat()
    End Sub

    ''' <summary>
    ''' Converts the single ContentAlignment bit (TopLeft 0x1 up to BottomRight 0x400, one nibble
    ''' per row) into TextFormatFlags. h yields Left 0, HorizontalCenter 1 or Right 2. v moves the
    ''' bit to the lowest bit of its row's nibble, and tff turns that into Top 0, VerticalCenter 4
    ''' or Bottom 8. Example: MiddleRight 0x40 gives h = 0x40 &gt;&gt; 5 = 2, v = 0x10 and tff =
    ''' 0x10 &gt;&gt; 2 = 4, so Right plus VerticalCenter.
    ''' </summary>
    Private Sub RefreshTextFormat()
        Dim flags As UInteger = CUInt(m_TextAlign)

        Dim h As UInteger = (flags And (&HFUI)) >> 1 Or (flags And (&HF0UI)) >> 5 Or (flags And (&HF00UI)) >> 9
        Dim v As UInteger = (flags And (&H111UI)) Or (flags And (&H222UI)) >> 1 Or (flags And (&H444UI)) >> 2
        Dim tff As UInteger = (v And (&HF0UI)) >> 2 Or (v And (&HF00UI)) >> 5

        ' NoPrefix shows "&" literally. PreserveGraphicsClipping keeps the clip set during
        ' painting, and PreserveGraphicsTranslateTransform honours any translation on the
        ' Graphics. NoPadding drops TextRenderer's own side margins, so only GetTextRectangle's
        ' insets shape the text area.
        m_TextFormatFlags = CType(TextFormatFlags.NoPrefix Or _
            TextFormatFlags.PreserveGraphicsClipping Or _
            TextFormatFlags.PreserveGraphicsTranslateTransform Or _
            TextFormatFlags.NoPadding _
            , System.Windows.Forms.TextFormatFlags)

        'Text alignment
        m_TextFormatFlags = CType(m_TextFormatFlags Or CInt(h), System.Windows.Forms.TextFormatFlags)
        m_TextFormatFlags = CType(m_TextFormatFlags Or CInt(tff), System.Windows.Forms.TextFormatFlags)

        ' WordBreak and SingleLine are alternatives here. With SingleLine, the vertical alignment
        ' positions one line in the rectangle.
        If m_WordWrap Then
            m_TextFormatFlags = CType(m_TextFormatFlags Or System.Windows.Forms.TextFormatFlags.WordBreak, System.Windows.Forms.TextFormatFlags)
        Else
            m_TextFormatFlags = CType(m_TextFormatFlags Or System.Windows.Forms.TextFormatFlags.SingleLine, System.Windows.Forms.TextFormatFlags)
        End If
        If m_AutoEllipsis Then
            m_TextFormatFlags = CType(m_TextFormatFlags Or System.Windows.Forms.TextFormatFlags.EndEllipsis, System.Windows.Forms.TextFormatFlags)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Marker meaning "use the panel's colour"; it is the default of both BackColor and ForeColor.
    ''' </summary>
    Friend Shared ReadOnly Color_Empty As Color = Color.FromArgb(0, 0, 0, 0)

    ''' <summary>
    ''' MemberwiseClone makes a shallow copy. Every field here is a value type, an enum or an
    ''' immutable String, so the clone shares no mutable state, and it keeps the cached
    ''' TextFormatFlags.
    ''' </summary>
    Public Overridable Function Clone() As DtpCellInfo
        Return DirectCast(MemberwiseClone(), DtpCellInfo)
    End Function

#Region "Override Function"

    ''' <summary>
    ''' Example: Cell (3,5), Key "A", Text "x" gives (03,05)[A]:"x". The bracketed key is left out
    ''' when the key is empty.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim key As String = ""
        If Not String.IsNullOrEmpty(m_Key) Then
            key = String.Format("[{0}]", m_Key)
        End If
        Return String.Format("({0:d2},{1:d2}){2}:""{3}""", m_Cell.Column, m_Cell.Row, key, m_Text)
    End Function

#End Region

#Region "Invalidate"

    Private Sub Invalidate()
    End Sub

#End Region

    ''' <summary>
    ''' Written only by RefreshTextFormat, which the setters of TextAlign, WordWrap and AutoEllipsis
    ''' call to keep this value in step.
    ''' </summary>
    Private m_TextFormatFlags As System.Windows.Forms.TextFormatFlags
    ''' <summary>
    ''' TextRendererに使用するフォーマットフラグを取得します。
    ''' </summary>
    <Browsable(False), [ReadOnly](True)> _
    Public ReadOnly Property TextFormatFlags() As System.Windows.Forms.TextFormatFlags
        <DebuggerHidden()> Get
            Return m_TextFormatFlags
        End Get
    End Property


#Region "Property"

    Private m_Cell As TableLayoutPanelCellPosition
    <Category("Layout"), DefaultValue(GetType(TableLayoutPanelCellPosition), "0,0")> _
     Public Property Cell() As TableLayoutPanelCellPosition
        <DebuggerHidden()> Get
            Return m_Cell
        End Get
        Set(ByVal value As TableLayoutPanelCellPosition)
            If m_Cell = value Then Return
            m_Cell = value
            Invalidate()
        End Set
    End Property

    Private m_Key As String = ""
    <Category("Layout"), DefaultValue("")> _
    Public Property Key() As String
        <DebuggerHidden()> Get
            Return m_Key
        End Get
        Set(ByVal value As String)
            ' The VB = operator treats Nothing as equal to "", so assigning Nothing to an empty
            ' Key returns here. Otherwise Nothing is stored as "", so Key is never Nothing.
            If m_Key = value Then Return

            If value Is Nothing Then
                value = ""
            End If
            m_Key = value
        End Set
    End Property

    Private m_BackColor As Color = Color_Empty
    <Category("Appearance"), DefaultValue(GetType(Color), "0,0,0,0")> _
    Public Property BackColor() As Color
        <DebuggerHidden()> Get
            Return m_BackColor
        End Get
        Set(ByVal value As Color)
            If m_BackColor = value Then Return
            m_BackColor = value
            Invalidate()
        End Set
    End Property

    Private m_ForeColor As Color = Color_Empty
    <Category("Appearance"), DefaultValue(GetType(Color), "0,0,0,0")> _
    Public Property ForeColor() As Color
        <DebuggerHidden()> Get
            Return m_ForeColor
        End Get
        Set(ByVal value As Color)
            If m_ForeColor = value Then Return
            m_ForeColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' With the default Left|Top, a grid of adjacent cells shares lines: each cell draws its own
    ''' left and top edges, and its right and bottom edges come from the neighbours' left and top
    ''' edges.
    ''' </summary>
    Private m_BorderEdge As BorderEdges = BorderEdges.Left Or BorderEdges.Top
    <Editor("BelviVio.Pelnolor.Libs.Controls.Design.BorderEdgesEditor, NLCmnControls.Design, Version=2.3.1.452, Culture=neutral, PublicKeyToken=null", GetType(UITypeEditor)), _
    Category("Appearance"), DefaultValue(GetType(BorderEdges), "Left, Top")> _
    Public Property BorderEdge() As BorderEdges
        <DebuggerHidden()> Get
            Return m_BorderEdge
        End Get
        Set(ByVal value As BorderEdges)
            If m_BorderEdge = value Then Return
            m_BorderEdge = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Applied by GetTextRectangle inside the border insets; the panel's ScaleControl rescales it.
    ''' </summary>
    Private m_Padding As New System.Windows.Forms.Padding(0)
    <Category("Layout"), DefaultValue(GetType(System.Windows.Forms.Padding), "0,0,0,0")> _
    Public Property Padding() As System.Windows.Forms.Padding
        <DebuggerHidden()> Get
            Return m_Padding
        End Get
        <DebuggerHidden()> Set(ByVal value As System.Windows.Forms.Padding)
            If m_Padding = value Then Return
            m_Padding = value
            Invalidate()
        End Set
    End Property

    Private m_Text As String = ""
    <Category("Appearance"), DefaultValue("")> _
     Public Property Text() As String
        <DebuggerHidden()> Get
            Return m_Text
        End Get
        Set(ByVal value As String)
            ' Same Nothing handling as Key, so Text is never Nothing and PaintCell's IsNullOrEmpty
            ' test skips empty text.
            If m_Text = value Then Return

            If value Is Nothing Then
                value = ""
            End If
            m_Text = value
            Invalidate()
        End Set
    End Property


    Private m_TextAlign As ContentAlignment = ContentAlignment.TopLeft
    ''' <summary>
    ''' 内部のテキストの位置を決定します。
    ''' </summary>
    <Browsable(True), Category("Appearance"), Description("内部のテキストの位置を決定します。"), _
     DefaultValue(GetType(ContentAlignment), "TopLeft")> _
    Public Property TextAlign() As ContentAlignment
        <DebuggerHidden()> Get
            Return m_TextAlign
        End Get
        Set(ByVal value As ContentAlignment)
            If m_TextAlign = value Then Return
            m_TextAlign = value
            RefreshTextFormat()
            Invalidate()
        End Set
    End Property

    Private m_WordWrap As Boolean = False
    ''' <summary>
    ''' 行が折り返されるかどうかを決定します。
    ''' </summary>
    <Browsable(True), Category("Appearance"), Description("行が折り返されるかどうかを決定します。"), _
    DefaultValue(False)> _
    Public Property WordWrap() As Boolean
        <DebuggerHidden()> Get
            Return m_WordWrap
        End Get
        Set(ByVal value As Boolean)
            If m_WordWrap = value Then Return
            m_WordWrap = value
            RefreshTextFormat()
            Invalidate()
        End Set
    End Property

    Private m_ColumnSpan As Integer = 1
    <Category("Layout"), DefaultValue(1)> _
     Public Property ColumnSpan() As Integer
        <DebuggerHidden()> Get
            Return m_ColumnSpan
        End Get
        Set(ByVal value As Integer)
            ' Values below 1 are rejected before the equality check. Spans that run past the grid
            ' are accepted and cut by CellMatrix.GetBounds.
            If value < 1 Then Throw New ArgumentException("ColumnSpan")
            If m_ColumnSpan = value Then Return
            m_ColumnSpan = value
            Invalidate()
        End Set
    End Property
    Private m_RowSpan As Integer = 1
    <Category("Layout"), DefaultValue(1)> _
     Public Property RowSpan() As Integer
        <DebuggerHidden()> Get
            Return m_RowSpan
        End Get
        Set(ByVal value As Integer)
            If value < 1 Then Throw New ArgumentException("RowSpan")
            If m_RowSpan = value Then Return
            m_RowSpan = value
            Invalidate()
        End Set
    End Property

    Private m_AutoEllipsis As Boolean = False
    ''' <summary>
    ''' 指定されたテキストの大きさが不正な場合、Ellipsis("…")を表示するかを設定します。
    ''' </summary>
    <Browsable(True), Category("Behavior"), _
     DefaultValue(False)> _
    Public Property AutoEllipsis() As Boolean
        <DebuggerHidden()> Get
            Return m_AutoEllipsis
        End Get
        Set(ByVal value As Boolean)
            If m_AutoEllipsis = value Then Return
            m_AutoEllipsis = value
            RefreshTextFormat()
            Invalidate()
        End Set
    End Property

#End Region


End Class
