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
End Enum
