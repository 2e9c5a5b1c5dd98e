' Shows a WinForms message box whose buttons, icon, default button and options all come from one
' packed style value. The title is the shared Caption, which is set once for every caller; when it
' is unset or empty, the entry assembly's name is used instead. The format overload builds the
' text with String.Format and then passes it to the plain overload.
Imports System.Diagnostics.CodeAnalysis
Imports System.Windows.Forms

Public NotInheritable Class MsgBoxR
    Private Shared s_Caption As String

    Private Sub New()
    End Sub

    Public Shared Function Show(ByVal owner As IWin32Window, ByVal style As MBStyle, ByVal [message] As String) As DialogResult
        ' Each mask picks out one field of the style. For example, &H124 gives buttons 4 (YesNo),
        ' icon &H20 (Question) and default button &H100 (Button2).
        Dim buttons As MessageBoxButtons = CType(CInt(style) And &HF, MessageBoxButtons)
        Dim icon As MessageBoxIcon = CType(CInt(style) And &HF0, MessageBoxIcon)
        Dim defaultButton As MessageBoxDefaultButton = CType(CInt(style) And &HF00, MessageBoxDefaultButton)
        Dim options As MessageBoxOptions = CType(CInt(style) And &HFF0000, MessageBoxOptions)
        Dim caption As String = s_Caption

        If String.IsNullOrEmpty(caption) Then
            caption = GetAssemblyName()
        End If

        ' When there is no owner, the overload without an owner window is used.
        If owner Is Nothing Then
            Return System.Windows.Forms.MessageBox.Show([message], caption, buttons, icon, defaultButton, options)
        Else
            Return System.Windows.Forms.MessageBox.Show(owner, [message], caption, buttons, icon, defaultButton, options)
        End If
    End Function

    Public Shared Function Show(ByVal owner As IWin32Window, ByVal style As MBStyle, ByVal format As String, ByVal ParamArray args As Object()) As DialogResult
        Return Show(owner, style, String.Format(format, args))
    End Function

    Public Shared Function GetAssemblyName() As String
        Return System.Reflection.Assembly.GetEntryAssembly().GetName().Name
    End Function

    Public Shared Property Caption() As [String]
        <DebuggerHidden()>
        Get
            Return s_Caption
        End Get
        Set(ByVal value As [String])
            s_Caption = value
        End Set
    End Property
End Class
