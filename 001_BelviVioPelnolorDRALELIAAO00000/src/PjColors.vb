Option Strict On
Option Explicit On
Option Infer Off

''' <summary>
''' アプリケーションの色を表す定数を保持します。
''' </summary>
Friend NotInheritable Class PjColors

#Region " フィールド "

    ''' <summary>
    ''' キャプション文字色（任意入力セル）、
    ''' </summary>
    Public Shared ReadOnly CAPTION_Optional As Color = Color.Empty

    ''' <summary>
    ''' キャプション文字色（入力不能セル）、
    ''' </summary>
    Public Shared ReadOnly CAPTION_Ignore As Color = Color.Gray

    ''' <summary>
    ''' キャプション文字色（必須入力セル）、
    ''' </summary>
    Public Shared ReadOnly CAPTION_Required As Color = Color.FromArgb(176, 0, 0)

    ''' <summary>
    ''' キャプション文字色（適用例外）、
    ''' </summary>
    Public Shared ReadOnly CAPTION_Except As Color = Color.DarkGray

    ''' <summary>
    ''' 無効行の文字色
    ''' </summary>
    Public Shared ReadOnly INVALID_TEXT_FORE As Color = Color.DarkGray

    ''' <summary>
    ''' 選択時の無効行の文字色
    ''' </summary>
    Public Shared ReadOnly INVALID_TEXT_FORE_SEL As Color = Color.Silver

    ''' <summary>
    ''' 入力不能セルの背景色
    ''' </summary>
    Public Shared ReadOnly CELL_IGNORE_BACK As Color = Color.FromArgb(226, 230, 230)

    ''' <summary>
    ''' 入力不能セルの文字色
    ''' </summary>
    Public Shared ReadOnly CELL_IGNORE_FORE As Color = Color.FromArgb(120, 120, 120)

    ''' <summary>
    ''' 任意入力セルの背景色
    ''' </summary>
    Public Shared ReadOnly CELL_OPTIONAL_BACK As Color = Color.White

    ''' <summary>
    ''' 必須入力セルの背景色
    ''' </summary>
    Public Shared ReadOnly CELL_REQUIRED_BACK As Color = Color.FromArgb(253, 245, 247)

    ''' <summary>
    ''' 適用例外セルの背景色
    ''' </summary>
    Public Shared ReadOnly CELL_EXCEPT_BACK As Color = Color.FromArgb(226, 230, 230)

    ''' <summary>
    ''' 適用例外セルの文字色
    ''' </summary>
    Public Shared ReadOnly CELL_EXCEPT_FORE As Color = Color.FromArgb(160, 96, 96)

    ''' <summary>
    ''' 行状態アイコンの文字色
    ''' </summary>
    Public Shared ReadOnly ROWH_FORE As Color = Color.FromArgb(43, 145, 175)

    ''' <summary>
    ''' 「行追加」の行状態アイコンの文字色
    ''' </summary>
    Public Shared ReadOnly ROWH_ADD_FORE As Color = Color.DarkViolet

    ''' <summary>
    ''' 「行変更」の行状態アイコンの文字色
    ''' </summary>
    Public Shared ReadOnly ROWH_MODIFIED_FORE As Color = Color.Brown

    ''' <summary>
    ''' 「対象行」の行状態アイコンの文字色
    ''' </summary>
    Public Shared ReadOnly ROWH_CURRENT_FORE As Color = Color.DarkGreen


    ''' <summary>
    ''' （DB更新用の）入力状態が不正な行を示す行状態アイコンの文字色
    ''' </summary>
    Public Shared ReadOnly ROWH_CURRENT_DIRTY_ROW_FORE As Color = Color.MediumVioletRed

    ''' <summary>
    ''' （DB更新用の）入力状態が不正なセルを示す行状態アイコンの文字色
    ''' </summary>
    Public Shared ReadOnly ROWH_CURRENT_DIRTY_CELL_FORE As Color = Color.Red

    ''' <summary>
    ''' 操作ボタン枠の背景色（有効時）
    ''' </summary>
    Public Shared ReadOnly MENU_BUTTON_ENABLED_BACK As Color = Color.FromArgb(240, 240, 250)

    ''' <summary>
    ''' 操作ボタン枠の背景色（無効時）
    ''' </summary>
    Public Shared ReadOnly MENU_BUTTON_DISABLED_BACK As Color = Color.FromArgb(233, 233, 233)

    ''' <summary>
    ''' 操作ボタン枠の境界色（有効時）
    ''' </summary>
    Public Shared ReadOnly MENU_BUTTON_ENABLED_BORDER As Color = Color.FromArgb(189, 211, 236)

    ''' <summary>
    ''' 操作ボタン枠の境界色（無効時）
    ''' </summary>
    Public Shared ReadOnly MENU_BUTTON_DISABLED_BORDER As Color = Color.LightGray

    ''' <summary>
    ''' 非選択画面情報タブの背景色（有効時）
    ''' </summary>
    Public Shared ReadOnly TAB_INACTIVE_BACK As Color = Color.White

    ''' <summary>
    ''' 非選択画面情報タブの文字色（有効時）
    ''' </summary>
    Public Shared ReadOnly TAB_INACTIVE_FORE As Color = Color.DarkGray

    ''' <summary>
    ''' 非選択画面情報タブの背景色（無効時）
    ''' </summary>
    Public Shared ReadOnly TAB_DISABLED_BACK As Color = Color.DarkGray

    ''' <summary>
    ''' 状態「追加」を示すラベルの前景色
    ''' </summary>
    Public Shared ReadOnly IND_ISNEW_FORE As Color = Color.FromArgb(88, 88, 88)

    ''' <summary>
    ''' 状態「変更」を示すラベルの前景色
    ''' </summary>
    Public Shared ReadOnly IND_ISEDIT_FORE As Color = Color.FromArgb(112, 16, 16)

#End Region

#Region " コンストラクタ "

    ''' <summary>
    ''' クラスの新しいインスタンスを生成します。
    ''' </summary>
    ''' <remarks>
    ''' 他のクラスからこのコンストラクタを呼び出すことはできません。<br/>
    ''' このクラスのメンバは直接クラス名から呼び出してください。
    ''' </remarks>
    Private Sub New()
    End Sub

#End Region

End Class
