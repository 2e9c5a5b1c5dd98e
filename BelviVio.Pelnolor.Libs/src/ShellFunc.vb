' Starts external processes in three ways: fire and forget with the Process returned, wait for the
' exit code, or capture standard output as a string. It also opens a file in Explorer or with its
' associated program. Each process method builds a ProcessStartInfo with UseShellExecute off, so
' fileName must name an executable. Only CallProcessToString redirects a stream.
Imports System.Diagnostics

''' <summary>外部プロセス起動</summary>
Public NotInheritable Class ShellFunc
	Private Sub New()
	End Sub

	''' <summary>外部プロセスを開始します。</summary>
	''' <param name="fileName">外部プロセス実行ファイル名称</param>
	''' <param name="arguments">コマンドライン引数の文字列</param>
	''' <param name="showWindow">コンソール画面を表示する場合、true</param>
	''' <returns>起動された外部プロセスインスタンス</returns>
	''' <remarks>標準入出力と標準エラーストリームは捨てます。</remarks>
	Public Shared Function CallProcess(fileName As String, arguments As String, showWindow As Boolean) As Process
		Dim ps As New ProcessStartInfo(fileName, arguments)
		With ps
			.RedirectStandardInput = False						   '標準入力はリダイレクトしない
			.RedirectStandardOutput = False						   '標準出力はリダイレクトしない
			.RedirectStandardError = False						   '標準エラー出力はリダイレクトしない
			.UseShellExecute = False						 'シェル機能は使用しない
			.CreateNoWindow = Not showWindow				   'showWindowがfalseの場合、コンソール（黒い画面）を表示しない
		End With

		' The caller owns the returned Process and must dispose it.
		Return Process.Start(ps)
	End Function

	''' <summary>外部プロセスを開始し、終了までまちます。</summary>
	''' <param name="fileName">外部プロセス実行ファイル名称</param>
	''' <param name="arguments">コマンドライン引数の文字列</param>
	''' <param name="showWindow">コンソール画面を表示する場合、true</param>
	''' <returns>起動された外部プロセスの終了コードを返します。</returns>
	''' <remarks>標準入出力と標準エラーストリームは捨てます。</remarks>
	Public Shared Function CallProcessAndWait(fileName As String, arguments As String, showWindow As Boolean) As Int32
		Dim ps As New ProcessStartInfo(fileName, arguments)
		With ps
			.RedirectStandardInput = False					'標準入力はリダイレクトしない
			.RedirectStandardOutput = False					'標準出力はリダイレクトしない
			.RedirectStandardError = False					'標準エラー出力はリダイレクトしない
			.UseShellExecute = False					'シェル機能は使用しない
			.CreateNoWindow = Not showWindow				'showWindowがfalseの場合、コンソール（黒い画面）を表示しない
		End With
		' Disposal comes after ExitCode is read, because ExitCode needs the process handle.
		Using proc As Process = Diagnostics.Process.Start(ps)
			proc.WaitForExit()
			Return proc.ExitCode
		End Using
	End Function


	''' <summary>
	''' Runs a program and returns everything it wrote to standard output. The exit code comes back
	''' through the ByRef parameter.
	''' </summary>
	Public Shared Function CallProcessToString(fileName As String, arguments As String, showWindow As Boolean, ByRef exitCode As Int32) As String
		Dim ps As New ProcessStartInfo(fileName, arguments)
		With ps
			.RedirectStandardInput = False						   '標準入力はリダイレクトしない
			.RedirectStandardOutput = True						   '標準出力を取得可能にする
			.RedirectStandardError = False						   '標準エラー出力はリダイレクトしない
			.UseShellExecute = False						 'シェル機能は使用しない
			.CreateNoWindow = Not showWindow				   'showWindowがfalseの場合、コンソール（黒い画面）を表示しない
		End With

		'出力結果を文字列に格納する
		Using proc As Process = Process.Start(ps)
			' 標準出力の読み取り
			Dim results As String = proc.StandardOutput.ReadToEnd()

			' 終了するまで待機する
			proc.WaitForExit()

			' ReadToEnd runs before WaitForExit so a child that fills the output pipe cannot block
			' while this side waits for it to exit.
			exitCode = proc.ExitCode
			Return results
		End Using
	End Function

	''' <summary>エクスプローラープロセスを開始します。</summary>
	''' <param name="filePath">選択して表示したいファイルパス</param>
	Public Shared Sub OpenWithExplorer(filePath As String)
		If String.IsNullOrEmpty(filePath) Then Throw New ArgumentNullException("filePathが空です")

		' The path is quoted so that spaces stay in one argument. Disposing right away releases
		' only the handle and does not wait for Explorer.
		Using p As Process = CallProcess("explorer.exe", String.Format("/n,/e, /select, ""{0}""", filePath), True)
		End Using
	End Sub

	''' <summary>File associationに基づいたプロセスを開始します。</summary>
	''' <param name="filePath">開きたいファイルパス</param>
	Public Shared Sub OpenWithAssociate(filePath As String)
		If String.IsNullOrEmpty(filePath) Then Throw New ArgumentNullException("filePathが空です")

		Dim processInfo As ProcessStartInfo = New ProcessStartInfo(filePath) With {
			.Verb = "open"
		}
		' Mono has no file association of its own: the desktop's xdg-open opens the file there.
		If Environment.OSVersion.Platform = PlatformID.Unix Then processInfo = New ProcessStartInfo("xdg-open", ControlChars.Quote & filePath & ControlChars.Quote)
		' The process is not awaited. Its handle is released as soon as it starts.
		Using p As Process = Process.Start(processInfo)
		End Using
	End Sub
End Class
