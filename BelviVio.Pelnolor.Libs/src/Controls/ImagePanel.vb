Imports System.ComponentModel

Namespace Controls
    ''' <summary>
    ''' ImagePanel の画像の大きさの決め方を示します。
    ''' </summary>
    Public Enum ImageSizeLayout
        ''' <summary>縦横比を保ったまま、余白を除いた領域の内側に収まるよう拡大縮小します。</summary>
        ScaleToInside = 0
    End Enum

    ''' <summary>
    ''' 余白と配置を指定して画像を描画するパネルです。
    ''' </summary>
    <ToolboxItem(True)>
    <Description("(Pelnolor)イメージ パネル。")>
    Public Class ImagePanel
        Inherits Panel

        Private m_Image As Image
        Private m_ImageAlign As ContentAlignment = ContentAlignment.MiddleCenter
        Private m_ImageLayout As ImageSizeLayout = ImageSizeLayout.ScaleToInside
        Private m_ImagePadding As New Padding(0)

        Public Sub New()
            ' The image position depends on the client size, so ResizeRedraw repaints on every
            ' resize. Double buffering cuts flicker.
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        <Category("Appearance")>
        <DefaultValue(GetType(Image), Nothing)>
        Public Property Image() As Image
            Get
                Return m_Image
            End Get
            Set(ByVal value As Image)
                ' The image is only referenced here, and Invalidate draws it again.
                m_Image = value
                Invalidate()
            End Set
        End Property

        <Category("Appearance")>
        <DefaultValue(GetType(ContentAlignment), "MiddleCenter")>
        Public Property ImageAlign() As ContentAlignment
            Get
                Return m_ImageAlign
            End Get
            Set(ByVal value As ContentAlignment)
                m_ImageAlign = value
                Invalidate()
            End Set
        End Property

        <Category("Appearance")>
        <DefaultValue(GetType(ImageSizeLayout), "ScaleToInside")>
        Public Property ImageLayout() As ImageSizeLayout
            Get
                Return m_ImageLayout
            End Get
            Set(ByVal value As ImageSizeLayout)
                m_ImageLayout = value
                Invalidate()
            End Set
        End Property

        <Category("Layout")>
        Public Property ImagePadding() As Padding
            Get
                Return m_ImagePadding
            End Get
            Set(ByVal value As Padding)
                ' Padding is a structure, so a new padding takes effect only through this setter,
                ' which repaints.
                m_ImagePadding = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The image is drawn first, so Paint handlers draw over it.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            DrawImage(e.Graphics)
            MyBase.OnPaint(e)
        End Sub

        Private Sub DrawImage(ByVal g As Graphics)
            If m_Image Is Nothing Then Return

            ' The area is the client area minus ImagePadding. Example: client 200x100 with padding
            ' 10 on every side gives (10, 10, 180, 80).
            Dim area As New Rectangle(m_ImagePadding.Left, m_ImagePadding.Top,
                                      ClientSize.Width - m_ImagePadding.Horizontal, ClientSize.Height - m_ImagePadding.Vertical)
            ' If the padding uses up the client area, nothing is drawn.
            If area.Width <= 0 OrElse area.Height <= 0 Then Return

            ' ScaleToInside: the smaller ratio keeps the whole image inside the area.
            Dim scale As Single = Math.Min(CSng(area.Width) / m_Image.Width, CSng(area.Height) / m_Image.Height)
            ' Small images are enlarged as well. Example: a 400x100 image in 180x80 has scale
            ' Min(0.45, 0.8) = 0.45, giving 180x45 after CInt rounding.
            Dim sz As New Size(CInt(m_Image.Width * scale), CInt(m_Image.Height * scale))

            ' ContentAlignment: bits 0x111 = left column, 0x222 = centre, 0x444 = right;
            ' 0x00F = top row, 0x0F0 = middle, 0xF00 = bottom.
            Dim align As Integer = CInt(m_ImageAlign)
            ' The left column and the top row add no offset.
            Dim x As Integer = area.Left
            ' Integer division puts any odd pixel on the right. Example: MiddleCenter (0x20) gives
            ' x = 10 + (180 - 180) \ 2 = 10.
            If (align And &H222) <> 0 Then x += (area.Width - sz.Width) \ 2
            If (align And &H444) <> 0 Then x += area.Width - sz.Width
            Dim y As Integer = area.Top
            ' For the example, y = 10 + (80 - 45) \ 2 = 27.
            If (align And &HF0) <> 0 Then y += (area.Height - sz.Height) \ 2
            If (align And &HF00) <> 0 Then y += area.Height - sz.Height

            ' The image is stretched into the computed rectangle.
            g.DrawImage(m_Image, New Rectangle(New Point(x, y), sz))
        End Sub

    End Class
End Namespace
