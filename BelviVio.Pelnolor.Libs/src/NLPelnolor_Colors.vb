''' <summary>(Pelnolor)デフォルト カラー テーブルを示します。
''' </summary>
Public NotInheritable Class NLPelnolor_Colors
    ''' <summary>
    ''' The private constructor blocks instances; every member is Shared or Const.
    ''' </summary>
    Private Sub New() : End Sub

    '通常
    Friend Const NOR_BACK_S As String = "White" '白
    ''' <summary>
    ''' The _S strings repeat the Color fields below in the text form ColorConverter reads, a colour
    ''' name or "R, G, B"; as Const values they can appear in attribute arguments, which Shared
    ''' ReadOnly Color fields cannot. Keep each pair in step.
    ''' </summary>
    Friend Const NOR_FORE_S As String = "38, 38, 38" '濃いグレー
    Friend Const HLD_BACK_S As String = "240, 240, 240" '薄いグレー
    Friend Const HLD_FORE_S As String = "160, 160, 160" 'グレー
    Friend Const ERR_BACK_S As String = "255, 184, 188" '薄いピンク
    Friend Const ERR_FORE_S As String = "Black" '黒
    '通常、Hiライト、Loライト の HB 反転色(UI 上ではNorをHiにして使用)
    Friend Const NOR_HI_BACK_S As String = "247, 221, 125" '山吹色
    Friend Const NOR_HI_FORE_S As String = "38, 38, 38" '濃いグレー
    Friend Const ERR_HI_BACK_S As String = "255, 180, 112" '濃いオレンジ色(茶色)
    Friend Const ERR_HI_FORE_S As String = "Black" '黒
    'Loライト
    Friend Const NOR_LT_BACK_S As String = "248, 248, 248" 'ほぼ白
    Friend Const NOR_LT_FORE_S As String = "38, 38, 38" '濃いグレー
    ''' <summary>
    ''' The hold low-light pair uses the same 240 and 160 greys as the plain hold pair.
    ''' </summary>
    Friend Const HLD_LT_BACK_S As String = "240, 240, 240" 'ほぼ白
    Friend Const HLD_LT_FORE_S As String = "160, 160, 160" 'グレー
    ''' <summary>
    ''' Low-light error background 255, 217, 218 is a paler form of ERR_BACK 255, 184, 188; the fore
    ''' colours stay as in the base pairs.
    ''' </summary>
    Friend Const ERR_LT_BACK_S As String = "255, 217, 218" '桜色
    Friend Const ERR_LT_FORE_S As String = "Black" '黒
    'Hiライト
    Friend Const NOR_HI_LT_BACK_S As String = "252, 242, 211" '薄い山吹色
    Friend Const NOR_HI_LT_FORE_S As String = "38, 38, 38" '濃いグレー
    ''' <summary>
    ''' This string pairs with ERR_HI_LT_BACK below (255, 209, 153).
    ''' </summary>
    Friend Const EHI_LT_BACK_S As String = "255, 209, 153" '薄いオレンジ色
    Friend Const ERR_HI_LT_FORE_S As String = "Black" '黒

    '通常
    Public Shared ReadOnly NOR_BACK As Color = Color.White '白
    ''' <summary>
    ''' Color is a structure, not a constant type, so these are Shared ReadOnly; FromArgb with three
    ''' arguments gives full opacity.
    ''' </summary>
    Public Shared ReadOnly NOR_FORE As Color = Color.FromArgb(38, 38, 38) '濃いグレー
    Public Shared ReadOnly HLD_BACK As Color = Color.FromArgb(240, 240, 240) '薄いグレー
    Public Shared ReadOnly HLD_FORE As Color = Color.FromArgb(160, 160, 160) 'グレー
    Public Shared ReadOnly ERR_BACK As Color = Color.FromArgb(255, 184, 188) '薄いピンク
    Public Shared ReadOnly ERR_FORE As Color = Color.Black '黒
    '通常の HB 反転色
    Public Shared ReadOnly NOR_HI_BACK As Color = Color.FromArgb(247, 221, 125) '山吹色
    Public Shared ReadOnly NOR_HI_FORE As Color = Color.FromArgb(38, 38, 38) '濃いグレー
    Public Shared ReadOnly ERR_HI_BACK As Color = Color.FromArgb(255, 180, 112) '濃いオレンジ色(茶色)
    Public Shared ReadOnly ERR_HI_FORE As Color = Color.Black '黒
    'Loライト
    Public Shared ReadOnly NOR_LT_BACK As Color = Color.FromArgb(248, 248, 248) 'ほぼ白
    Public Shared ReadOnly NOR_LT_FORE As Color = Color.FromArgb(38, 38, 38) '濃いグレー
    Public Shared ReadOnly HLD_LT_BACK As Color = Color.FromArgb(240, 240, 240) 'ほぼ白
    Public Shared ReadOnly HLD_LT_FORE As Color = Color.FromArgb(160, 160, 160) 'グレー
    Public Shared ReadOnly ERR_LT_BACK As Color = Color.FromArgb(255, 217, 218) '桜色
    Public Shared ReadOnly ERR_LT_FORE As Color = Color.Black '黒
    'Hiライト
    Public Shared ReadOnly NOR_HI_LT_BACK As Color = Color.FromArgb(252, 242, 211) '薄い山吹色
    Public Shared ReadOnly NOR_HI_LT_FORE As Color = Color.FromArgb(38, 38, 38) '濃いグレー
    Public Shared ReadOnly ERR_HI_LT_BACK As Color = Color.FromArgb(255, 209, 153) '薄いオレンジ色
    Public Shared ReadOnly ERR_HI_LT_FORE As Color = Color.Black '黒

    'メッセージバー 標準色
    Public Shared ReadOnly MSG_ERR_BACK As Color = ERR_BACK
    ''' <summary>
    ''' These reuse fields declared earlier; Shared initializers run in text order, so moving a
    ''' source field below this block would leave these at the default empty Color.
    ''' </summary>
    Public Shared ReadOnly MSG_ERR_FORE As Color = ERR_FORE
    Public Shared ReadOnly MSG_QUE_BACK As Color = Color.FromArgb(216, 255, 186) '薄い黄緑
    Public Shared ReadOnly MSG_QUE_FORE As Color = NOR_FORE
    Public Shared ReadOnly MSG_WRN_BACK As Color = Color.FromArgb(251, 245, 215) '白に近い黄色
    Public Shared ReadOnly MSG_WRN_FORE As Color = Color.Black
    Public Shared ReadOnly MSG_INF_BACK As Color = Color.FromArgb(210, 230, 240) 'スカイブルー
    Public Shared ReadOnly MSG_INF_FORE As Color = NOR_FORE
    ''' <summary>
    ''' The MSG_* pairs give one back and fore colour per message kind: error, question, warning,
    ''' information and a normal pair.
    ''' </summary>
    Public Shared ReadOnly MSG_NOR_BACK As Color = Color.FromArgb(242, 242, 242) '白に近いグレー
    Public Shared ReadOnly MSG_NOR_FORE As Color = NOR_FORE
End Class
