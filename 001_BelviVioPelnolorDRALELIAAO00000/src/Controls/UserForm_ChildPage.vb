' Base page for forms shown as child pages, implementing IChildPage with overridable defaults.
' Derived pages record an error with SetErrorMessage. Showing then either clears the main form's
' messages or shows that text as a custom error, and ErrorMessage returns the same text. By
' default InputCheck returns True, ProcessOK and ProcessCancel do nothing, and both number getters
' return empty strings.
Imports System.ComponentModel
Imports BelviVio.Pelnolor.Libs

Namespace Controls

    ''' <summary>
    ''' 紐づけフォームページ用 ベース フォームのデザイン サポート用クラス
    ''' </summary>
    <ToolboxBitmap(GetType(UserControl))>
    <ToolboxItem(False)>
    Public Class UserForm_ChildPage
        Inherits UserForm
        Implements IChildPage

        ''' <summary>
        ''' エラーの場合のエラーメッセージ
        ''' </summary>
        Private m_ErrorMessage As String = ""

        ''' <summary>
        ''' エラーメッセージを設定します。
        ''' </summary>
        ''' <param name="messaae_p">エラーメッセージ</param>
        Protected Sub SetErrorMessage(ByVal messaae_p As String)
            ' Nothing is stored as an empty string, so ErrorMessage never returns Nothing and
            ' Showing treats it as "no error".
            m_ErrorMessage = If(messaae_p, "")
        End Sub

        ''' <summary>
        ''' Showing のオーバーライド
        ''' </summary>
        Public Overrides Sub Showing()
            ' The base Showing runs first. The message area is then refreshed on every show, so a
            ' previous error disappears once the stored message is empty.
            MyBase.Showing()

            If String.IsNullOrEmpty(m_ErrorMessage) Then
                Me.Message.ClearMessages()
            Else
                ' Goes through Message, which falls back to a dummy controller when the page has
                ' no IMainForm parent.
                Me.Message.SetMessage(HMessage.ERR, HMessageInfo.Custom, m_ErrorMessage)
            End If
        End Sub


        ''' <summary>
        ''' 機能：入力チェック
        ''' </summary>
        ''' <returns>チェック結果</returns>
        ''' <remarks></remarks>
        Public Overridable Function InputCheck() As Boolean Implements IChildPage.InputCheck
            ' By default every input is accepted; pages override this to validate.
            Return True
        End Function

        ''' <summary>
        ''' エラーメッセージを取得します。
        ''' </summary>
        ''' <remarks>InputCheck が False のときに利用できます。</remarks>
        Public ReadOnly Property ErrorMessage As String Implements IChildPage.ErrorMessage
            Get
                Return m_ErrorMessage
            End Get
        End Property

        ''' <summary>
        ''' 機能： OK ボタン クリック処理
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub ProcessOK() Implements IChildPage.ProcessOK

        End Sub

        ''' <summary>
        ''' 機能：キャンセル処理
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub ProcessCancel() Implements IChildPage.ProcessCancel

        End Sub

        ''' <summary>事業所NO取得</summary>
        ''' <returns></returns>
        Public Overridable Function GetJgyoNo() As String Implements IChildPage.GetJgyoNo
            ' The default is an empty string; pages override it to supply the number.
            Return ""
        End Function

        ''' <summary>法人NO取得</summary>
        ''' <returns></returns>
        Public Overridable Function GetHoujinNo() As String Implements IChildPage.GetHoujinNo
            Return ""
        End Function

    End Class

End Namespace
