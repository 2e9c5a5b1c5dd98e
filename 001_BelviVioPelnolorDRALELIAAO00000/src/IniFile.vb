''' <summary>
''' INI 形式 ([セクション] と キー=値 の行) のファイルを表します。
''' </summary>
''' <remarks>
''' 読み込むだけで、ファイルには書き込みません。INI 形式でない行 (同じファイルに置かれた XML など) は読み飛ばします。
''' </remarks>
Public Class IniFile

    ''' <summary>
    ''' セクション名ごとの キー・値
    ''' </summary>
    Private ReadOnly m_Sections As Dictionary(Of String, Dictionary(Of String, String))

    ''' <summary>
    ''' ファイルを読み込みます。ファイルがない場合は空とします。
    ''' </summary>
    ''' <param name="filePath">ファイルパス</param>
    ''' <param name="ignoreCase">セクション名・キーの大文字小文字を区別しない場合 True</param>
    Public Sub New(ByVal filePath As String, ByVal ignoreCase As Boolean)
        ' The same comparer is used for section names and for the keys inside every section.
        Dim comparer As StringComparer = If(ignoreCase, StringComparer.OrdinalIgnoreCase, StringComparer.Ordinal)
        m_Sections = New Dictionary(Of String, Dictionary(Of String, String))(comparer)
        If Not IO.File.Exists(filePath) Then
            Return
        End If

        Dim section As Dictionary(Of String, String) = Nothing
        ' Lines are read with the system default encoding and trimmed before they are tested.
        For Each line As String In IO.File.ReadLines(filePath, Text.Encoding.Default).Select(Function(l) l.Trim())
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                Dim name As String = line.Substring(1, line.Length - 2).Trim()
                ' A section name that appears again reuses its dictionary, so its keys merge.
                If Not m_Sections.TryGetValue(name, section) Then
                    section = New Dictionary(Of String, String)(comparer)
                    m_Sections.Add(name, section)
                End If
            ElseIf section IsNot Nothing AndAlso Not line.StartsWith(";") AndAlso line.Contains("=") Then
                Dim i As Integer = line.IndexOf("="c)
                ' The line splits at the first "=", so "a = b=c" gives key "a" and value "b=c". A
                ' repeated key keeps its last value.
                section(line.Substring(0, i).Trim()) = line.Substring(i + 1).Trim()
            End If
        Next
    End Sub

End Class
