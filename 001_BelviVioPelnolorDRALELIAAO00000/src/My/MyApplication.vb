' Handles application startup and crashes. At startup it installs two Windows message filters,
' sets the caption used by MsgBoxR and prepares the project folders. It then tries to take the
' backup/restore lock, and if that fails it explains why and cancels startup. An unhandled
' exception is first written to the system error log through WriteErrorLog. The whole exception
' chain is then shown in one message box, and the application exits with code 127.
Imports NLCodeBoxMouseFilter
Imports BelviVio.Pelnolor.Libs
Imports System.Text

Namespace My
    Partial Friend Class MyApplication

        ''' <summary>
        ''' MSカレンダ問題対応（全プロジェクト共通）
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup

            'MSカレンダ問題対応
            System.Windows.Forms.Application.AddMessageFilter(New NLCodeBoxMouseFilter())

            'フォーカス付きマウスホイール対応（NLCmnControls.MouseWheelHelper.vb）
            System.Windows.Forms.Application.AddMessageFilter(New MouseWheelFilter)

            'MsgBoxR クラス用設定
            MsgBoxR.Caption = My.Application.Info.Title

            'プロジェクト用フォルダ設定
            PjPath.InitializeDir()

            'バックアップリストアロック
            If Not PjData.BtLock.Lock Then

                ' The lock is already taken, so the stored lock details are read to tell the user
                ' why startup stops.
                Dim lockData = PjData.BtLock.ReadLockInfo()

                ' Nothing means no lock details could be read, so only a general startup failure
                ' message is shown.
                If lockData IsNot Nothing Then
                    ' A computer name identifies another PC/user holding the lock; an empty name
                    ' gets the access-restriction warning instead.
                    If Not String.IsNullOrEmpty(lockData.ComputerName) Then
                        Dim msg As String
                        msg = "現在、他の PC/ユーザー が使用しています。"
                        msg += vbCrLf & String.Format("  '{0}/{1}'", lockData.ComputerName, lockData.UserName)
                        BelviVio.Pelnolor.Libs.MsgBoxR.Show(Nothing, MBStyle.Informaiton, msg)
                    Else
                        Dim msg As String
                        msg = "プログラムがアクセス制限されました。"
                        msg += vbCrLf & "環境を確認してください。"
                        BelviVio.Pelnolor.Libs.MsgBoxR.Show(Nothing, MBStyle.Warn, msg)
                    End If
                Else
                    BelviVio.Pelnolor.Libs.MsgBoxR.Show(Nothing, MBStyle.Warn, "プログラムの起動に失敗しました。")
                End If

                'アプリの起動を中止します。
                e.Cancel = True
                Return

            End If

        End Sub

        ''' <summary>
        ''' Logging comes before the modal message box, so the error is recorded even if the dialog
        ''' is never closed.
        ''' </summary>
        Private Sub MyApplication_UnhandledException(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException

            'エラーログ出力
            WriteErrorLog(e.Exception, "UnhandledException")

            'アプリケーションを終了します。
            e.ExitApplication = True

            'ユーザーへエラーメッセージ表示
            Dim msg As New StringBuilder
            Dim crEx As Exception = e.Exception
            ' Each exception in the InnerException chain adds its own block; an exception wrapping
            ' one inner exception gives two blocks.
            Do While crEx IsNot Nothing
                msg.AppendLine("継続不可能なエラーが発生しました").AppendLine()
                msg.AppendFormat("[{0}]", crEx.GetType().Name).AppendLine()
                msg.AppendLine(crEx.Message)
                crEx = crEx.InnerException
                ' The "-----" separator goes only between blocks, never after the last one.
                If crEx IsNot Nothing Then
                    msg.AppendLine("-----")
                End If
            Loop
            MessageBox.Show(msg.ToString, "(UE)エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)

            'エラーコード設定
            System.Environment.ExitCode = 127

        End Sub

        ''' <summary>
        ''' エラーログファイルに書き込みます。
        ''' </summary>
        ''' <param name="ex"></param>
        ''' <param name="title"></param>
        Public Sub WriteErrorLog(ByVal ex As Exception, ByVal title As String)
            Dim filepath = PjPath.GetSystemErrorLogPath
            SlnFunc.AppendErrorLog(filepath, ex, title)
        End Sub

    End Class
End Namespace
