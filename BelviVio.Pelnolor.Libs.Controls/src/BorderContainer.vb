' Draws a container with a colored border on a chosen set of edges, at a set width, and can paint
' aligned text inside it. RefreshBasePadding adds the border width to the base Padding, so child
' controls and the text area (DisplayRectangle) stay clear of the border. The public Padding hides
' the base one and stores only the user's part. RefreshTextFormat turns TextAlign and WordWrap
' into cached TextFormatFlags, which OnPaint uses. The border, padding and text setters refresh
' whatever derived state they affect, then call Invalidate.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing

<ToolboxItem(True)>
<ToolboxBitmap(GetType(Panel))>
<Description("色付きの枠線を持つコンテナです。")>
Public Class BorderContainer
    Inherits ContainerControl

    Private m_BorderColor As Color = Color.DarkGray
    ''' <summary>
    ''' Bit flags. Zero means no edge gets a border, and OnPaint then skips border drawing entirely.
    ''' </summary>
    Private m_BorderEdge As BorderEdges = BorderEdges.All
    Private m_BorderWidth As Integer = 1

    Private m_TextAlign As ContentAlignment = ContentAlignment.MiddleCenter

    ''' <summary>
    ''' Holds only the user's padding. The base Padding is this plus the border width on each
    ''' enabled edge.
    ''' </summary>
    Private m_Padding As New Padding(0)
    Private m_WordWrap As Boolean = False

    ''' <summary>
    ''' Cached result of RefreshTextFormat. It must be rebuilt whenever m_TextAlign or m_WordWrap
    ''' changes, because OnPaint reads it as is.
    ''' </summary>
    Private m_TextFormatFlags As TextFormatFlags

    Public Sub New()
        ' ResizeRedraw is needed because the border rectangle is computed from ClientSize. Without
        ' it, a resize could leave stale border lines.
        SetStyle(ControlStyles.ResizeRedraw, True)
        MyBase.DoubleBuffered = False
        MyBase.Margin = New Padding(0)

        ' Both calls run here so the field defaults (width 1 on all edges, MiddleCenter, no wrap)
        ' take effect before the first layout and paint.
        RefreshBasePadding()
        RefreshTextFormat()
    End Sub

    ''' <summary>
    ''' Example: user padding of 2 on every side, width 3 and edges Left|Top gives a base Padding of
    ''' (5,5,2,2). Child layout and DisplayRectangle then start inside the drawn border.
    ''' </summary>
    Private Sub RefreshBasePadding()
        MyBase.Padding = New Padding(m_Padding.Left + BorderEgdeWidth(BorderEdges.Left),
                                     m_Padding.Top + BorderEgdeWidth(BorderEdges.Top),
                                     m_Padding.Right + BorderEgdeWidth(BorderEdges.Right),
                                     m_Padding.Bottom + BorderEgdeWidth(BorderEdges.Bottom))
    End Sub

    ''' <summary>
    ''' Returns the border width if the edge's flag is set in m_BorderEdge, otherwise 0.
    ''' </summary>
    Private Function BorderEgdeWidth(ByVal edge As BorderEdges) As Integer
        If (m_BorderEdge And edge) <> 0 Then
            Return m_BorderWidth
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Maps ContentAlignment bits (one bit per cell of a 3×3 grid) to TextFormatFlags through bit
    ''' arithmetic rather than a lookup table.
    ''' </summary>
    Private Sub RefreshTextFormat()
        Dim align, hAlign, row, vAlign As UInteger

        align = CUInt(m_TextAlign)
        ' Each row's nibble is shifted so that left/center/right becomes 0/1/2, which is Left,
        ' HorizontalCenter and Right. Example: MiddleCenter 0x20 >> 5 = 1; BottomRight 0x400 >> 9
        ' = 2.
        hAlign = ((align And &HFUI) >> 1) Or ((align And &HF0UI) >> 5) Or ((align And &HF00UI) >> 9)

        ' Folds the three column bits of each row into that row's lowest bit. The result is 0x1,
        ' 0x10 or 0x100 for top, middle or bottom. Example: MiddleCenter 0x20 becomes 0x10.
        row = (align And (&H100UI Or &H10UI Or &H1UI)) Or ((align And (&H200UI Or &H20UI Or &H2UI)) >> 1) Or ((align And (&H400UI Or &H40UI Or &H4UI)) >> 2)
        ' Turns 0x10 into 4 (VerticalCenter) and 0x100 into 8 (Bottom). Top yields 0, which is
        ' Top. So MiddleCenter ends up as HorizontalCenter|VerticalCenter.
        vAlign = ((row And &HF0UI) >> 2) Or ((row And &HF00UI) >> 5)

        ' NoPrefix keeps '&' literal, and NoPadding stops TextRenderer from adding its own side
        ' margins inside the rectangle.
        m_TextFormatFlags = TextFormatFlags.NoPrefix Or TextFormatFlags.PreserveGraphicsClipping Or TextFormatFlags.PreserveGraphicsTranslateTransform Or TextFormatFlags.NoPadding
        m_TextFormatFlags = m_TextFormatFlags Or CType(hAlign, TextFormatFlags)
        m_TextFormatFlags = m_TextFormatFlags Or CType(vAlign, TextFormatFlags)
        ' WordWrap and SingleLine exclude each other, so exactly one of them is added.
        If m_WordWrap Then
            m_TextFormatFlags = m_TextFormatFlags Or TextFormatFlags.WordBreak
        Else
            m_TextFormatFlags = m_TextFormatFlags Or TextFormatFlags.SingleLine
        End If
    End Sub

    <DebuggerStepThrough()>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)

        ' DisplayRectangle already excludes the base Padding, so the text never overlaps the
        ' border or the user padding.
        Dim clientRect As Rectangle = DisplayRectangle

        If Not String.IsNullOrEmpty(Text) Then
            DrawText(e.Graphics, clientRect)
        End If

        If m_BorderEdge <> 0 Then
            ' A pen stroke is centered on its line. Offsetting by half the width and shrinking by
            ' the full width keeps the stroke inside the client area. Example: width 3 gives rect
            ' (1,1,W-3,H-3).
            Dim offset As Integer = m_BorderWidth \ 2
            Dim rect As New Rectangle(0 + offset, 0 + offset, ClientSize.Width - m_BorderWidth, ClientSize.Height - m_BorderWidth)

            Using pn As New Pen(m_BorderColor, CSng(m_BorderWidth))
                ' With all edges on, the rectangle is drawn directly. Otherwise the same full
                ' rectangle is drawn, but clipped to strips along the selected edges only.
                If m_BorderEdge = BorderEdges.All Then
                    e.Graphics.DrawRectangle(pn, rect)
                Else
                    ' The region starts empty, and each enabled edge adds a strip as wide as the
                    ' border along that side of ClientRectangle.
                    Using rgn As New Region()
                        rgn.MakeEmpty()

                        Dim rc As Rectangle = ClientRectangle

                        If (m_BorderEdge And BorderEdges.Left) <> 0 Then
                            rgn.Union(New Rectangle(rc.X, rc.Y, m_BorderWidth, rc.Height))
                        End If

                        If (m_BorderEdge And BorderEdges.Top) <> 0 Then
                            rgn.Union(New Rectangle(rc.X, rc.Y, rc.Width, m_BorderWidth))
                        End If

                        If (m_BorderEdge And BorderEdges.Right) <> 0 Then
                            rgn.Union(New Rectangle(rc.Right - m_BorderWidth, rc.Y, m_BorderWidth, rc.Height))
                        End If

                        If (m_BorderEdge And BorderEdges.Bottom) <> 0 Then
                            rgn.Union(New Rectangle(rc.X, rc.Bottom - m_BorderWidth, rc.Width, m_BorderWidth))
                        End If

                        ' The previous clip is restored in Finally so any later painting in this
                        ' paint pass is not limited to the border strips.
                        Dim old As Region = e.Graphics.Clip

                        Try
                            e.Graphics.Clip = rgn

                            e.Graphics.DrawRectangle(pn, rect)
                        Finally
                            e.Graphics.Clip = old
                            old.Dispose()
                        End Try
                    End Using
                End If
            End Using
        End If
    End Sub

    Private Sub DrawText(ByVal g As Graphics, ByVal rect As Rectangle)
        ' Rect is a copy, so shrinking it by one pixel on each side only insets this text drawing.
        rect.Inflate(-1, -1)
        TextRenderer.DrawText(g, Text, Font, rect, ForeColor, m_TextFormatFlags)
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        ' Text is painted in OnPaint, so a text change has to force a repaint.
        Invalidate()

        MyBase.OnTextChanged(e)
    End Sub

    <Browsable(True)>
    <Category("Appearance")>
    <Description("枠線の色です。")>
    <DefaultValue(GetType(Color), "DarkGray")>
    Public Property BorderColor() As Color
        Get
            Return m_BorderColor
        End Get
        Set(ByVal value As Color)
            ' The equality check avoids a needless repaint when the same color is set again.
            If m_BorderColor <> value Then
                m_BorderColor = value
                Invalidate()
            End If
        End Set
    End Property

    <Browsable(True)>
    <Category("Appearance")>
    <Description("枠線を描画する箇所です。")>
    <DefaultValue(GetType(BorderEdges), "All")>
    <EditorAttribute("BelviVio.Pelnolor.Libs.Controls.Design.BorderEdgesEditor, " & _
        "NLCmnControls.Design, Version=2.3.1.452, Culture=neutral, PublicKeyToken=null", _
        GetType(System.Drawing.Design.UITypeEditor))>
    Public Property BorderEdge() As BorderEdges
        Get
            Return m_BorderEdge
        End Get
        Set(ByVal value As BorderEdges)
            If m_BorderEdge <> value Then
                m_BorderEdge = value

                ' The edge set changes the base Padding, so child layout and the text area move
                ' along with the border.
                RefreshBasePadding()

                Invalidate()
            End If
        End Set
    End Property

    <Browsable(True)>
    <Category("Appearance")>
    <Description("枠線の太さです。")>
    <DefaultValue(1)>
    Public Property BorderWidth() As Integer
        Get
            Return m_BorderWidth
        End Get
        Set(ByVal value As Integer)
            ' Values below 1 are rejected before the equality check, so 0 or a negative width
            ' always throws.
            If value < 1 Then Throw New ArgumentException("1以上を指定してください")

            If m_BorderWidth <> value Then
                m_BorderWidth = value

                ' A width change resizes the padding reserved on every enabled edge.
                RefreshBasePadding()

                Invalidate()
            End If
        End Set
    End Property

    <Browsable(True)>
    <Category("Appearance")>
    <Description("内部のテキストの位置を決定します。")>
    <DefaultValue(GetType(ContentAlignment), "MiddleCenter")>
    Public Property TextAlign() As ContentAlignment
        Get
            Return m_TextAlign
        End Get
        Set(ByVal value As ContentAlignment)
            If m_TextAlign <> value Then
                m_TextAlign = value

                ' The cached flags must be rebuilt before the repaint, or OnPaint would still use
                ' the old alignment.
                RefreshTextFormat()
                Invalidate()
            End If
        End Set
    End Property

    <Browsable(True)>
    <Category("Appearance")>
    <Description("行が折り返されるかどうかを決定します。")>
    <DefaultValue(False)>
    Public Property WordWrap() As Boolean
        Get
            Return m_WordWrap
        End Get
        Set(ByVal value As Boolean)
            If m_WordWrap <> value Then
                m_WordWrap = value

                RefreshTextFormat()

                Invalidate()
            End If
        End Set
    End Property

    <Browsable(True)>
    <Category("Behavior")>
    <Description("フォーカスを受け取ることができるかどうかを決定します。")>
    <DefaultValue(True)>
    Public Property Selectable() As Boolean
        Get
            ' Reads the control style directly, so this property and
            ' SetStyle(ControlStyles.Selectable) always agree.
            Return (GetStyle(ControlStyles.Selectable))
        End Get
        Set(ByVal value As Boolean)
            If GetStyle(ControlStyles.Selectable) <> value Then
                SetStyle(ControlStyles.Selectable, value)
            End If
        End Set
    End Property

    <Browsable(True)>
    <Category("Appearance")>
    <Description("ダブルバッファリングを行うかを決定します。")>
    <DefaultValue(False)>
    Public Shadows Property DoubleBuffered() As Boolean
        Get
            Return MyBase.DoubleBuffered()
        End Get
        Set(ByVal value As Boolean)
            MyBase.DoubleBuffered = value
        End Set
    End Property

    <DefaultValue(GetType(Padding), "0,0,0,0")>
    Public Shadows Property Padding() As Padding
        Get
            Return m_Padding
        End Get
        Set(ByVal value As Padding)
            m_Padding = value

            RefreshBasePadding()

            Invalidate()
        End Set
    End Property

    <DefaultValue(GetType(Padding), "0,0,0,0")>
    Public Shadows Property Margin() As Padding
        Get
            Return MyBase.Margin
        End Get
        Set(ByVal value As Padding)
            MyBase.Margin = value
        End Set
    End Property

End Class
