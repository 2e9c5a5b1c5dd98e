' A flags enum whose values follow the Windows Forms MessageBox bit layout. Button sets use 0–5,
' icons 16–64, the second and third default buttons 256 and 512, and display options 131072 and
' up. Many members are aliases that share a number, so the named combinations below simply OR one
' button set with one icon and sometimes a default button.
Option Strict Off
Imports System

Imports System.Drawing
Imports System.Windows.Forms


''' <summary>When merging output of MessageBox,<br/>
''' you may refer System.Windows.Forms.MessageBoxIcon to resolve icon.</summary>
<Flags()>
Public Enum MBStyle
  ''' <summary>
  ''' None, OK and DefaultButton1 are all 0, so a flag test against any of them always succeeds.
  ''' </summary>
  None = 0
  OK = 0
  OKCancel = 1
  AbortRetryIgnore = 2
  YesNoCancel = 3
  YesNo = 4
  RetryCancel = 5
  [Error] = 16
  Hand = 16
  [Stop] = 16
  Question = 32
  ''' <summary>
  ''' 48 is 16 Or 32, so a bitwise test for Error or Question on a Warning value also matches.
  ''' </summary>
  Exclamation = 48
  Warning = 48
  Asterisk = 64
  Information = 64
  DefaultButton1 = 0
  DefaultButton2 = 256
  DefaultButton3 = 512
  DefaultDesktopOnly = 131072
  RightAlign = 524288
  RtlReading = 1048576
  ServiceNotification = 2097152

  Btn_OKCancel = OKCancel
  Btn_YesNo = YesNo
  Ico_Question = Question
  Ico_Exclamation = Exclamation
  Ico_Information = Information
  Def_Button2 = DefaultButton2
  ERR = [Error]
  ShowError = [Error]
  Error_OK = [Error] Or OK
  Warn = Warning
  Informaiton = Information
  Info_Msg = Information
  ''' <summary>動作中（HMessageInfo.Sls）のメッセージ。情報アイコン。</summary>
  Salse = Information
  ''' <summary>
  ''' 1 Or 64 = 65, the same number as OkCancel_Large.
  ''' </summary>
  Information_OK_Cancel = Information Or OKCancel
  ''' <summary>追加貼り付けの確認 (PjConsts.MBStyle_Paste と同じ 65)。</summary>
  OkCancel_Large = OKCancel Or Information
  ''' <summary>取り消しの確認 (PjConsts.MBStyle_Undo と同じ 321)。OK が「はい」にあたります。</summary>
  YesCancel_Middle = OKCancel Or Information Or DefaultButton2
  ''' <summary>
  ''' 4 Or 32 = 36; the next two members repeat it.
  ''' </summary>
  Question_YesNo = YesNo Or Question
  YesNo_Question = YesNo Or Question
  YNQ = YesNo Or Question
  ''' <summary>
  ''' 4 Or 48 = 52, shared by the three members after it.
  ''' </summary>
  Warning_YesNo = YesNo Or Warning
  Warning_Yes_No = YesNo Or Warning
  WarningYesNo_Question = YesNo Or Warning
  YNW = YesNo Or Warning
  ''' <summary>取り消せない処理の確認。既定ボタンは「いいえ」(PjConsts.MBStyle_WarningNG と同じ 308)。</summary>
  BtnYN_MsgHNo = YesNo Or Warning Or DefaultButton2
  ''' <summary>確認の問い合わせ。既定ボタンは「いいえ」(PjConsts.MBStyle_QuestionNG と同じ 292)。</summary>
  BtnYN_Q_MsgHNo = YesNo Or Question Or DefaultButton2
End Enum
