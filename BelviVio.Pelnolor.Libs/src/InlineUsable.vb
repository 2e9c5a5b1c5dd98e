''' <summary>
''' <see cref="IUsable"/> の開始処理を生成時に、終了処理を破棄時に実行します。
''' </summary>
Public NotInheritable Class InlineUsable
    Implements IDisposable

    Private m_Usable As IUsable

    ''' <summary>
    ''' If the start action throws, construction fails and no end action ever runs.
    ''' </summary>
    Public Sub New(ByVal usable As IUsable)
        If usable Is Nothing Then Throw New ArgumentNullException("usable")
        Dim init As System.Action = usable.InitializeAction
        If init IsNot Nothing Then init()
        m_Usable = usable
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If m_Usable Is Nothing Then Return
        Dim disp As System.Action = m_Usable.DiaposeAction
        ' Cleared before the end action runs, so a second Dispose does nothing even if the first
        ' call threw.
        m_Usable = Nothing
        If disp IsNot Nothing Then disp()
    End Sub
End Class
