Option Strict Off
Imports System

Imports System.Drawing
Imports System.Windows.Forms


''' <summary>When merging output of MessageBox,<br/>
''' you may refer System.Windows.Forms.MessageBoxIcon to resolve icon.</summary>
<Flags()>
Public Enum MBStyle
  ''' <summary>
  ''' Combine one button set (0–5), one icon (16–64), a default button and option flags with Or.
  ''' Names that share a value are synonyms.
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
End Enum
