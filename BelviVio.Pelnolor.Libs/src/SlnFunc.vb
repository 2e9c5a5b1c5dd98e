' Appends one error record per call to a text log. Each record has a header with the title, time,
' machine and entry and calling assemblies. Then come the exception's type, message and stack
' trace, followed by each inner exception in turn. The file is opened for append and shared for
' reading, so a viewer can keep it open while records are written.
Imports System.IO

Public NotInheritable Class SlnFunc

#Region "Constructor"

    Private Sub New()
    End Sub

#End Region ' Constructor

    Public Shared Sub AppendErrorLog(ByVal logPath As String, ByVal ex As Exception, ByVal title As String)

        'ASSERT : StackTrace は InnerException を含んでいない。
        '         InnerException が存在する場合は、最後のInnerExceptionのStackTraceが含まれているだけである
        'ASSERT : 一方、AggregateException の StackTraceプロパティは InnerExceptions[].StackTrace を含む。
        Dim aexFlg As Boolean = TypeOf ex Is AggregateException
        Dim eiAsm As System.Reflection.AssemblyName = System.Reflection.Assembly.GetEntryAssembly().GetName()
        ' GetCallingAssembly names the assembly whose code called AppendErrorLog, which can differ
        ' from the entry assembly.
        Dim ecAsm As System.Reflection.AssemblyName = System.Reflection.Assembly.GetCallingAssembly().GetName()

        Using fs As New FileStream(logPath, FileMode.Append, FileAccess.Write, FileShare.Read)
            Using sw As New StreamWriter(fs, System.Text.Encoding.Default)

                sw.WriteLine("==========")
                sw.WriteLine("Title: {0}", title)
                sw.WriteLine("Date: {0:yyyy/MM/dd HH:mm:ss}", DateTime.Now)
                sw.WriteLine("Machine: {0}", Environment.MachineName)
                sw.WriteLine("Assembly(Entry): {0}  (ver.{1})", eiAsm.Name, eiAsm.Version.ToString())
                sw.WriteLine("Assembly(Call): {0}  (ver.{1})", ecAsm.Name, ecAsm.Version.ToString())
                sw.WriteLine("Exception: {0}", ex.GetType().Name)
                sw.WriteLine("Message: {0}", ex.Message)
                sw.WriteLine("StackTrace:")
                sw.WriteLine("{0}", ex.StackTrace)
                Dim innerExcp As Exception = ex.InnerException
                ' Walks the whole InnerException chain, writing the type and message at each
                ' level. A stack trace is written only for the first inner exception and only when
                ' ex is an AggregateException, because aexFlg is cleared after one use.
                While innerExcp IsNot Nothing
                    sw.WriteLine("-----")
                    sw.WriteLine("InnerException: {0}", innerExcp.GetType().Name)
                    sw.WriteLine("Message: {0}", innerExcp.Message)
                    If aexFlg Then
                        sw.WriteLine("StackTrace:")
                        sw.WriteLine("{0}", innerExcp.StackTrace)
                        aexFlg = False
                    End If
                    innerExcp = innerExcp.InnerException
                End While
                sw.WriteLine()

            End Using
        End Using

    End Sub

End Class
