Option Strict On
Imports System

''' <summary>メッセージを制御します。
''' </summary>
Public Interface IHMessageController
    ''' <summary>全てのメッセージを無効にします。
    ''' </summary>
    Sub ClearMessages()
    ''' <summary>指定した階層のメッセージを無効にします。
    ''' </summary>
    Sub ClearMessage(ByVal hierarchy As HMessage)
    ''' <summary>メッセージを設定します。指定した階層より上位のメッセージは無効化されます。
    ''' </summary>
    ''' <param name="hierarchy">メッセージの階層。</param>
    ''' <param name="info">メッセージの情報。</param>
    ''' <param name="msg">メッセージ文字列。</param>
    Sub SetMessage(ByVal hierarchy As HMessage, ByVal info As HMessageInfo, ByVal msg As String)
    ''' <summary>例外をメッセージとして設定します。指定した階層より上位のメッセージは無効化されます。
    ''' </summary>
    ''' <param name="hierarchy">メッセージの階層。</param>
    Sub SetExceptionMessage(ByVal hierarchy As HMessage, ByVal ex As Exception)
End Interface
