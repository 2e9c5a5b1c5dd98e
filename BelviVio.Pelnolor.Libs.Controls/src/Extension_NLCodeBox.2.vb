''' <summary>
''' Extension methods that scan a DataView from the first row and return the zero-based index of the
''' first row whose cell in the given column, turned into a string with ToString, either equals the
''' text or starts with it. A null text, an empty view or no match gives -1. An empty text makes the
''' prefix search match row 0 whenever the view has rows.
''' </summary>
Friend Module Extension_NLCodeBox

    ''' <summary>
    ''' 指定されたテキストを持つ行を検索します。
    ''' </summary>
    ''' <param name="source">対象ビュー</param>
    ''' <param name="columnNdx">指定列インデックス</param>
    ''' <param name="text">指定テキスト</param>
    ''' <returns>検索した行インデックス</returns>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function IndexOfEqualText(source As DataView, columnNdx As Integer, text As String) As Integer

        If (text Is Nothing) Then Return -1

        For int_i As Integer = 0 To source.Count - 1
            If (source(int_i).Item(columnNdx).ToString = text) Then Return int_i
        Next
        Return -1

    End Function

    ''' <summary>
    ''' 指定されたテキストで開始される行を検索します。
    ''' </summary>
    ''' <param name="source">対象ビュー</param>
    ''' <param name="columnNdx">指定列インデックス</param>
    ''' <param name="text">指定テキスト</param>
    ''' <returns>検索した行インデックス</returns>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function IndexOfStartsWithText(source As DataView, columnNdx As Integer, text As String) As Integer

        If (text Is Nothing) Then Return -1

        For int_i As Integer = 0 To source.Count - 1
            If (source(int_i).Item(columnNdx).ToString.StartsWith(text)) Then Return int_i
        Next
        Return -1

    End Function

End Module
