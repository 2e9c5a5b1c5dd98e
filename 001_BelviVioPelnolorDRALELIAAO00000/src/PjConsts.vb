' Holds shared constants: message-box styles given as raw numbers cast to MBStyle, the application
' title read from the assembly information, and upper row limits for two data sets. The private
' constructor leaves the class usable only through its shared members.
Option Strict On
Option Explicit On
Option Infer Off

Imports BelviVio.Pelnolor.Libs

''' <summary>
''' アプリケーションの定数を保持します。
''' </summary>
Friend NotInheritable Class PjConsts

    Public Const MBStyle_WarningNG As MBStyle = CType(308, MBStyle)
    Public Const MBStyle_InformationOK As MBStyle = CType(65, MBStyle)
    Public Const MBStyle_InformationNG As MBStyle = CType(321, MBStyle)
    Public Const MBStyle_QuestionNG As MBStyle = CType(292, MBStyle)

    ''' <summary>
    ''' Each style for a specific operation reuses the raw value of a general style above: Discard
    ''' equals WarningNG, Undo and Delete equal InformationNG, and Regist and Paste equal
    ''' InformationOK.
    ''' </summary>
    Public Const MBStyle_Discard As MBStyle = CType(308, MBStyle)
    Public Const MBStyle_Undo As MBStyle = CType(321, MBStyle)
    Public Const MBStyle_Delete As MBStyle = CType(321, MBStyle)
    Public Const MBStyle_Regist As MBStyle = CType(65, MBStyle)

    Public Const MBStyle_Paste As MBStyle = CType(65, MBStyle)

    ''' <summary>
    ''' アプリケーション名を表す定数を保持します。
    ''' </summary>
    Public Shared ReadOnly APPTITLE As String = My.Application.Info.Title

    ''' <summary>
    ''' 「届書データ」の最大行数を表す定数を保持します。
    ''' </summary>
    Public Shared ReadOnly MaxTdkdDataCount As Integer = 99999

    ''' <summary>
    ''' 加入者異動情報の最大行数を表す定数を保持します。
    ''' </summary>
    Public Shared ReadOnly MaxIdktDataCount As Integer = 100

    ''' <summary>
    ''' クラスの新しいインスタンスを生成します。
    ''' </summary>
    ''' <remarks>
    ''' 他のクラスからこのコンストラクタを呼び出すことはできません。<br/>
    ''' このクラスのメンバは直接クラス名から呼び出してください。
    ''' </remarks>
    Private Sub New()
    End Sub

End Class
