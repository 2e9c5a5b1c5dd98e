' Shared helpers for the custom grid cells. They cover selection state on focus loss, a cache of
' three icon bitmaps with a transparent colour, choosing an icon from a message, a translucent
' ImageAttributes, and icon placement within a column. Cells call GetMaskedImageFromMessage for
' the bitmap and draw it with GetAlphaImageAttributes(IMAGE_ALPHA) at a rectangle from
' GetIconBounds.
Imports System.Drawing.Imaging

Namespace Controls

    ''' <summary>
    ''' Not inheritable and given a private constructor, so the class is used only through its
    ''' shared members.
    ''' </summary>
    Public NotInheritable Class DgvUnit

        ''' <summary>
        ''' どの Bitmap で出力するかを示す列挙値です。
        ''' </summary>
        Public Enum MaskedImageID As Integer
            ''' <summary>
            ''' エラーアイコンを出力する
            ''' </summary>
            [Error] = 0

            ''' <summary>
            ''' 警告アイコンを出力する
            ''' </summary>
            Warning = 1

            ''' <summary>
            ''' 情報アイコンを出力する
            ''' </summary>
            Information = 2
        End Enum

        ''' <summary>
        ''' エラーアイコン等の画像の半透明度
        ''' </summary>
        Public Const IMAGE_ALPHA As Single = 0.66F

        ''' <summary>
        ''' エラーアイコン等のマスク済み画像の配列
        ''' </summary>
        Private Shared s_MaskedImages As Bitmap() = Nothing

        ' 静的クラス
        Private Sub New()
        End Sub

        ''' <summary>
        ''' ロストフォーカス時にセルが非表示になるのを防ぎます
        ''' </summary>
        Public Shared Function GetHiddenSelectedState(ByVal dgv As System.Windows.Forms.DataGridView, ByVal state As DataGridViewElementStates) As DataGridViewElementStates

            ' Selected is removed only when focus is outside the grid and the grid's own form is
            ' the active form. If focus is inside the grid, or another form is active, the state
            ' is returned unchanged.
            If (state And DataGridViewElementStates.Selected) <> 0 Then
                '親が非選択の場合に条件が成立
                If Not dgv.ContainsFocus Then
                    'ユーザーコントロール上でのデスクトップ・クリップ・ボードによる貼付に備える
                    If System.Windows.Forms.Form.ActiveForm Is dgv.FindForm() Then
                        state = state And Not DataGridViewElementStates.Selected
                    End If
                End If
            End If

            Return state
        End Function

        ''' <summary>
        ''' 指定した色が透明に設定されている Bitmap を取得します。
        ''' </summary>
        ''' <param name="id">Bitmapを指定する MaskedImageID</param>
        ''' <param name="transparentColor">透明色</param>
        ''' <returns>Bitmap</returns>
        Public Shared Function GetMaskedImage(ByVal id As MaskedImageID, ByVal transparentColor As Color) As Bitmap

            ' The cache is filled once, on the first call, with that call's transparentColor.
            ' Later calls reuse those bitmaps, and their transparentColor argument does not change
            ' them.
            If s_MaskedImages Is Nothing Then
                ' ReDim with upper bound 2 creates three slots, indexed by the enum values 0 to 2.
                ReDim s_MaskedImages(2)
                ' MakeTransparent alters the bitmap obtained from the resource, and that altered
                ' bitmap is what later callers receive.
                s_MaskedImages(MaskedImageID.Error) = My.Resources.imgDgvControl_ErrorProvider
                s_MaskedImages(MaskedImageID.Error).MakeTransparent(transparentColor)
                s_MaskedImages(MaskedImageID.Warning) = My.Resources.imgDgvWarning
                s_MaskedImages(MaskedImageID.Warning).MakeTransparent(transparentColor)
                s_MaskedImages(MaskedImageID.Information) = My.Resources.imgDgvInformation
                s_MaskedImages(MaskedImageID.Information).MakeTransparent(transparentColor)
            End If

            ' An id outside 0 to 2 raises IndexOutOfRangeException.
            Return s_MaskedImages(CInt(id))
        End Function

        ''' <summary>
        ''' 指定したメッセージに対応するマスク済 Bitmap を取得します。
        ''' </summary>
        ''' <param name="msg">メッセージ文字列</param>
        ''' <returns>Bitmap</returns>
        Public Shared Function GetMaskedImageFromMessage(ByVal msg As String) As Bitmap
            ' The value from TipMsg.CountTmFlg is cast directly to MaskedImageID: 0 selects Error,
            ' 1 Warning and 2 Information. Any other value throws in GetMaskedImage's array
            ' lookup.
            Dim flag As Integer = TipMsg.CountTmFlg(msg)
            Dim bmpID As MaskedImageID = CType(flag, MaskedImageID)
            ' Magenta is passed as the transparent colour, but only the first call into
            ' GetMaskedImage decides which colour is used.
            Return GetMaskedImage(bmpID, Color.Magenta)
        End Function

        ''' <summary>
        ''' 半透明の ImageAttributes を取得します。
        ''' </summary>
        ''' <param name="alpha">アルファ値</param>
        ''' <returns>ImageAttributes</returns>
        Public Shared Function GetAlphaImageAttributes _
                               (ByVal alpha As Single) As ImageAttributes
            Dim clm As New ColorMatrix()   'デフォルト値は単位行列
            clm.Matrix00 = 1.0F
            clm.Matrix11 = 1.0F
            clm.Matrix22 = 1.0F
            ' Matrix33 scales each pixel's alpha channel, so 0.66 makes the image 66% opaque while
            ' the colour channels stay unchanged.
            clm.Matrix33 = alpha
            clm.Matrix44 = 1.0F
            Dim ia As New ImageAttributes()
            ia.SetColorMatrix(clm)
            ' The caller owns the returned ImageAttributes and must dispose it; the cells do so
            ' with Using.
            Return ia
        End Function

        ''' <summary>
        ''' アイコンの矩形座標を指定列に合わせてオフセットします。
        ''' </summary>
        ''' <remarks>
        ''' 右寄せのときのみ。
        ''' </remarks>
        Public Shared Function GetIconBounds _
                               (ByVal column As Windows.Forms.DataGridViewColumn, ByVal iconBounds As Rectangle, ByVal cellAlignment As DataGridViewContentAlignment) As Rectangle
            ' Left-aligned content puts the icon at the column's right edge. For example, column
            ' width 100 and icon width 16 give X = 100 - 16 - 1 - 1 = 82.
            Select Case cellAlignment
                Case DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.BottomLeft
                    iconBounds.X = column.Width - iconBounds.Width - 1 - 1
                Case Else
                    '常に左寄せとする
                    iconBounds.X = 1
            End Select

            ' The top inset is always 1 px. The result is relative to the cell and the caller
            ' offsets it by the cell location.
            iconBounds.Y = 1
            Return iconBounds
        End Function

    End Class
End Namespace
