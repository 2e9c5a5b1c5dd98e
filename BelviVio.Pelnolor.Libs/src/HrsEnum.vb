''' <summary>メッセージの階層を示します。
''' </summary>
Public Enum HMessage
    ''' <summary>動作のステータスを表す。例: 起動中、仮想運転中、実行中、異常停止中など
    ''' </summary>
    [Static] = 1
    ''' <summary>鍵が開いているパネルに対して運転操作を行った場合のエラー表示に使用。例: パネルを閉じてくださいなど
    ''' </summary>
    Active = 2
    ''' <summary>仮想運転中にPC上から指令を行った場合、指令が受け付けられないことを表すために使用
    ''' </summary>
    Interrupt = 4

    ''' <summary>起動時などの状態表示（Static）。</summary>
    S001 = [Static]
    ''' <summary>画面の案内・状態表示（Static）。</summary>
    Information = [Static]
    ''' <summary>処理中の表示（Interrupt）。すぐに再描画され、結果の表示で消えます。</summary>
    Infomation = Interrupt
    ''' <summary>操作の結果表示（Active）。</summary>
    Inf = Active
    ''' <summary>操作の結果・受け付けられない操作の表示（Active）。</summary>
    Invalid = Active
    ''' <summary>入力チェックのエラー表示（Interrupt）。消すと下の階層のメッセージに戻ります。</summary>
    Validation = Interrupt
    ''' <summary>画面のエラー表示（Active）。</summary>
    ERR = Active
    ''' <summary>例外などシステムのエラー表示（Active）。</summary>
    SystemMsg = Active
    ''' <summary>一般的な情報の表示（Active）。</summary>
    CommonInfo = Active
End Enum

''' <summary>メッセージに付随する情報を示します。
''' </summary>
Public Enum HMessageInfo
    ''' <summary>使用しません。
    ''' </summary>
    None = 0

    ''' <summary>エラーを表します。
    ''' </summary>
    [Error] = 1

    ''' <summary>問い合わせを表します。
    ''' </summary>
    Question = 2

    ''' <summary>警告を表します。
    ''' </summary>
    Warning = 3

    ''' <summary>情報を表します。
    ''' </summary>
    Information = 4

    ''' <summary>動作中を表します。
    ''' </summary>
    Execution = 8

    ''' <summary>エラー（Error）。</summary>
    Err = [Error]
    ''' <summary>エラー（Error）。TipMsg で印の無いメッセージ。</summary>
    Exclamation = [Error]
    ''' <summary>エラー（Error、値 1）。</summary>
    One = [Error]
    ''' <summary>入力データのエラー（Error）。</summary>
    Data = [Error]
    ''' <summary>画面固有のエラー（Error）。</summary>
    Custom = [Error]
    ''' <summary>問い合わせ（Question）。</summary>
    Qst = Question
    ''' <summary>利用者への入力・操作の依頼（Question）。</summary>
    OpeUserInputRequest = Question
    ''' <summary>警告（Warning）。</summary>
    Wrn = Warning
    ''' <summary>情報（Information）。</summary>
    Inf = Information
    ''' <summary>情報（Information）。</summary>
    Info = Information
    ''' <summary>情報（Information）。</summary>
    Informtion = Information
    ''' <summary>処理の完了（Information）。</summary>
    Complete = Information
    ''' <summary>処理中（Execution）。</summary>
    Wait = Execution
    ''' <summary>処理中（Execution）。起動中の表示。</summary>
    N_CNC = Execution
    ''' <summary>動作中（Execution）。</summary>
    Sls = Execution
End Enum
