' Adds dictionary helpers: a lookup that gives the value type's default instead of throwing on a
' missing key, and a test that compares two dictionaries key by key with a caller-supplied value
' comparer.
Imports System.Runtime.CompilerServices

''' <summary>
''' コレクションの拡張メソッドを定義します。
''' </summary>
Public Module Extension_Collection

    ''' <summary>キーに対応する値を返します。キーがなければ既定値を返します。</summary>
    <Extension()>
    Public Function GetValueOrDefault(Of TKey, TValue)(ByVal dic As IDictionary(Of TKey, TValue), ByVal key As TKey) As TValue
        Dim value As TValue = Nothing
        If dic.TryGetValue(key, value) Then Return value
        ' Nothing becomes the default of TValue, so for Integer a missing key and a stored 0 look
        ' the same.
        Return Nothing
    End Function

    ''' <summary>
    ''' 2つの辞書が同じキーを持ち、キーごとの値が comparer で等しいかどうかを返します。
    ''' </summary>
    <Extension()>
    Public Function DictionaryEqual(Of TKey, TValue)(ByVal x As IDictionary(Of TKey, TValue), ByVal y As IDictionary(Of TKey, TValue), ByVal comparer As Func(Of TValue, TValue, Boolean)) As Boolean
        ' The same reference, including both being Nothing, counts as equal without calling
        ' comparer.
        If x Is y Then Return True
        If x Is Nothing OrElse y Is Nothing Then Return False
        ' Equal counts, together with each key of x being found in y, leave y no extra keys to
        ' check.
        If x.Count <> y.Count Then Return False
        For Each kv As KeyValuePair(Of TKey, TValue) In x
            Dim other As TValue = Nothing
            If Not y.TryGetValue(kv.Key, other) Then Return False
            If Not comparer(kv.Value, other) Then Return False
        Next
        Return True
    End Function

End Module
