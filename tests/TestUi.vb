''' <summary>Screen lookups shared by the tests that drive the program's forms.</summary>
Friend Module TestUi

    ''' <summary>The named control on the form, waiting (up to 10 seconds) for a screen that is still loading.</summary>
    Friend Function Find(fm As Form, name As String) As Control
        Dim limit = Now.AddSeconds(10)
        Do While fm.Controls.Find(name, True).Length = 0 AndAlso Now < limit
            Application.DoEvents()
        Loop
        Return fm.Controls.Find(name, True).First()
    End Function

End Module
