''' <summary>OS に関する関数集</summary>
Public NotInheritable Class OSFunc
    Private Sub New()
    End Sub

    ''' <summary>
    ''' コントロールの IME モードを設定します。
    ''' （TSF を直接操作せず、コントロールの ImeMode を通して設定します）
    ''' </summary>
    Public Shared Sub TsfSetImeMode(ByVal ctl As Control, ByVal mode As ImeMode)
        ctl.ImeMode = mode
    End Sub

    ''' <summary>OS のバージョンを返します。</summary>
    Public Shared Function GetWindowsVersion() As Version
        Return Environment.OSVersion.Version
    End Function
End Class
