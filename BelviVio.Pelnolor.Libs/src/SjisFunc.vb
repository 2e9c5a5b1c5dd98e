Imports System.Text

''' <summary>
'''   Shift-JISを扱うための各種関数を定義します。
''' </summary>
Public NotInheritable Class SjisFunc
#Region "Constructor"
  ''' <summary>
  ''' Private so the class cannot be created, since all members are shared.
  ''' </summary>
  Private Sub New()
    ' Do nothing.
  End Sub
#End Region

#Region "Methods"
#Region "共通関数(Shared Methods)"
  ''' <summary>
  '''   Shift-JISのエンコーディングを取得します。Shift-JISに無い文字は、<c>■</c>で置換します。
  ''' </summary>
  ''' <returns>Shift-JISのエンコーディング</returns>
  ''' <remarks>
  '''   Shift-JISに無い文字は<c>■</c>に置換します。
  ''' </remarks>
  Public Shared Function GetSjisEncoding() As Encoding
    ' ■ is a double-byte Shift-JIS character, so LenB and the cutting functions count each
    ' character missing from Shift-JIS as two bytes.
    Return GetSjisEncoding("■")
  End Function

  ''' <summary>
  '''   指定された文字列で置換するShift-JISのエンコーディングを取得します。
  ''' </summary>
  ''' <param name="replacement">
  '''   置き換える文字列。
  ''' </param>
  ''' <returns>
  '''   Shift-JISのエンコーディング。
  ''' </returns>
  Public Shared Function GetSjisEncoding(ByVal replacement As String) As Encoding
    ' An empty replacement is accepted and drops unencodable characters; only Nothing is rejected.
    If (replacement Is Nothing) Then Throw New ArgumentNullException("replacement")

    Const ENCODING_NAME As String = "shift_jis"
    Dim encoderReplFb As EncoderFallback = New EncoderReplacementFallback(replacement)
    Dim decoderReplFb As DecoderFallback = New DecoderReplacementFallback(replacement)
    Return Encoding.GetEncoding(ENCODING_NAME, encoderReplFb, decoderReplFb)
  End Function

  ''' <summary>
  '''   Shift-JISのエンコーディングを取得します。Shift-JISに無い文字は、<see cref="EncoderFallbackException"/>をスローします。
  ''' </summary>
  ''' <returns>
  '''   Shift-JISのエンコーディング。
  ''' </returns>
  ''' <exception cref="EncoderFallbackException">
  '''   エンコードに失敗しました。
  ''' </exception>
  ''' <remarks>
  '''   Shift-JISに無い文字は、<see cref="EncoderFallbackException"/>をスローします。
  ''' </remarks>
  Public Shared Function GetSjisEncodingWithException() As Encoding
    Const ENCODING_NAME As String = "shift_jis"
    ' Used where a missing character must be detected rather than replaced.
    Dim encoderExcFb As EncoderFallback = EncoderFallback.ExceptionFallback
    Dim decoderExcFb As DecoderFallback = DecoderFallback.ExceptionFallback
    Return Encoding.GetEncoding(ENCODING_NAME, encoderExcFb, decoderExcFb)
  End Function

  ''' <summary>
  '''   先行バイトかどうかを判定します。
  ''' </summary>
  ''' <param name="charByte">文字の一部であるバイト。</param>
  ''' <returns>
  '''   <c>True</c> - lead byteである
  ''' </returns>
  Private Shared Function IsLeadByte(ByVal charByte As Byte) As Boolean
    '  - 0x81から0x9F、または0xE0から0xFC
    Return (&H81 <= charByte AndAlso charByte <= &H9F) OrElse (&HE0 <= charByte AndAlso charByte <= &HFC)
  End Function

  ''' <summary>
  '''   後続バイトかどうかを判定します。
  ''' </summary>
  ''' <param name="charByte">文字の一部であるバイト。</param>
  ''' <returns>
  '''   <c>True</c> - trail byteである
  ''' </returns>
  Private Shared Function IsTrailByte(ByVal charByte As Byte) As Boolean
    '  - 0x40～0xFC、ただし0x7Fを除く
    Return (&H40 <= charByte AndAlso charByte <= &HFC) AndAlso Not (charByte = &H7F)
  End Function

  ''' <summary>
  '''   指定されたstr のバイト数を返します。 
  ''' </summary>
  ''' <param name="str">対象文字列。</param>
  ''' <returns>文字列 strに含まれるのバイト数。 str 中の文字数ではありません。</returns>
  Public Shared Function LenB(ByVal str As String) As Integer
    If String.IsNullOrEmpty(str) Then Return 0
    Return GetSjisEncoding().GetByteCount(str)
  End Function

  ''' <summary>
  '''   文字列の左端から指定されたバイト数分の文字列を返します。
  ''' </summary>
  ''' <param name="str">対象文字列。</param>
  ''' <param name="len">取り出す文字列のバイト数(文字数では無い事に注意)を示す<see cref="Integer"/>。</param>
  ''' <returns>
  '''   元の文字列 <paramref name="str"/>の左端から指定されたバイト数分の文字列。<paramref name="len"/>が
  '''   <c>0</c>の場合、空文字 (<c>""</c>) を返します。
  ''' </returns>
  ''' <exception cref="ArgumentException">
  '''   <paramref name="len"/> が負です。
  ''' </exception>
  ''' <remarks>
  '''   対象文字列の文字数、及び各文字のバイト数に関係なく、<paramref name="len"/>で示されるバイト数の文字列を返します。
  ''' </remarks>
  Public Shared Function LeftB(ByVal str As String, ByVal len As Integer) As String
    If String.IsNullOrEmpty(str) Then Return str
    Select Case len
      Case 0 : Return ""
      Case Is < 0 : Throw New ArgumentException("取り出す文字列のバイト数に誤りがあります。", "len")
    End Select

    Dim encoding As Encoding = GetSjisEncoding()
    Dim charBytes As Byte() = encoding.GetBytes(str)
    ' The input is returned as is when it fits, so characters missing from Shift-JIS survive here.
    ' They become ■ only once the text is cut and decoded.
    If (len >= charBytes.Length) Then Return str

    ' This can cut a double-byte character in half, and the lone lead byte is then decoded through
    ' the ■ fallback. Example: "あい" with len 3 gives "あ■". LeftBX keeps whole characters instead.
    ReDim Preserve charBytes(len - 1)
    Return encoding.GetString(charBytes)
  End Function

  ''' <summary>
  '''   文字列の右端から指定されたバイト数分の文字列を返します。
  ''' </summary>
  ''' <param name="str">対象文字列。</param>
  ''' <param name="len">取り出す文字列のバイト数(文字数では無い事に注意)を示す<see cref="Int32"/>。</param>
  ''' <returns>
  '''   元の文字列 <paramref name="str"/> の右端から指定されたバイト数分の文字列。<paramref name="len"/>がゼロの
  '''   場合、空文字 (<c>""</c>) が返されます。
  ''' </returns>
  ''' <exception cref="ArgumentException">
  '''   <paramref name="len"/> が負です。
  ''' </exception>
  ''' <remarks>
  '''   対象文字列の文字数、及び各文字のバイト数に関係なく、<paramref name="len"/>で示されるバイト数の文字列を返します。
  ''' </remarks>
  Public Shared Function RightB(ByVal str As String, ByVal len As Integer) As String
    If String.IsNullOrEmpty(str) Then Return str
    Select Case len
      Case 0 : Return ""
      Case Is < 0 : Throw New ArgumentException("取り出す文字列のバイト数に誤りがあります。", "len")
    End Select

    Dim encoding As Encoding = GetSjisEncoding()
    Dim charBytes As Byte() = encoding.GetBytes(str)
    If (len >= charBytes.Length) Then Return str

    Dim temp As Byte() = New Byte(len - 1) {}
    ' The last len bytes may start in the middle of a double-byte character, so the first
    ' character of the result may not match the input.
    System.Array.Copy(charBytes, charBytes.Length - temp.Length, temp, 0, temp.Length)
    Return encoding.GetString(temp)
  End Function

  ''' <summary>
  '''   文字列の指定した位置 (バイト単位) から指定したバイト数分の文字列を返します。
  ''' </summary>
  ''' <param name="str"> 対象文字列。</param>
  ''' <param name="sta">
  '''   取り出しの開始位置 (バイト数単位) を示す<see cref="Integer"/>。文字列の 1 番目の位置 ( 文字単位で 1) を示すには、
  '''   1 とします。
  ''' </param>
  ''' <param name="len">
  '''   取り出す文字列のバイト数(文字数では無い事に注意)を示す<see cref="Int32"/>。省略した場合、<paramref name="sta"/> の
  '''   位置からすべての文字列を返します。
  ''' </param>
  ''' <returns>
  '''   元の文字列 <paramref name="str"/> の指定した位置から指定した <paramref name="len"/> バイト分の文字列を<see cref="String"/>
  '''   型で返します。<paramref name="len"/> が省略されている場合や、 <paramref name="sta"/> に指定されている位置と、開始位
  '''   置から末尾までのバイト数が <paramref name="len"/> の値より小さい場合には、<paramref name="sta"/> から末尾までの文
  '''   字列を返します。<paramref name="len"/> が 0 の場合やは、空文字 (<c>""</c>) を返します。
  ''' </returns>
  ''' <exception cref="ArgumentException">
  '''   <paramref name="sta"/> が負です。または <paramref name="len"/> が負です。
  ''' </exception>
  ''' <remarks>
  '''   対象文字列の文字数、及び各文字のバイト数に関係なく、開始位置からの<paramref name="len"/>で示されるバイト数の文字列
  '''   を返します。
  '''   <paramref name="sta"/>が示すバイト数から、長さ<paramref name="len"/>の文字列を取り出します。
  ''' </remarks>
  Public Shared Function MidB(ByVal str As String, ByVal sta As Integer, Optional ByVal len As Integer = Integer.MaxValue) As String
    If String.IsNullOrEmpty(str) Then Return str
    ' sta is a zero-based byte offset, as the copy below shows, so 0 starts at the first byte.
    If sta < 0 Then Throw New ArgumentException("開始位置に誤りがあります。", "sta")

    Select Case len
      Case 0 : Return ""
      Case Is < 0 : Throw New ArgumentException("取り出す文字列のバイト数に誤りがあります。", "len")
    End Select

    Dim encoding As Encoding = GetSjisEncoding()
    Dim charBytes As Byte() = encoding.GetBytes(str)
    ' An offset at or past the last byte gives "" rather than an error.
    If (sta >= charBytes.Length) Then Return ""
    ' Clamping by subtraction instead of adding sta + len avoids overflow with the
    ' Integer.MaxValue default. Example: "abcあ" is 5 bytes, so MidB(s, 2) takes len 3 and returns
    ' "cあ".
    If (len > charBytes.Length - sta) Then len = charBytes.Length - sta

    Dim temp As Byte() = New Byte(len - 1) {}
    System.Array.Copy(charBytes, sta, temp, 0, temp.Length)
    Return encoding.GetString(temp)
  End Function

  ''' <summary>
  '''   文字列を Shift-JISの全角半角を考慮して指定された幅で切り出します。
  ''' </summary>
  ''' <param name="str"> 対象文字列。</param>
  ''' <param name="len">
  '''   取り出す文字列のバイト数(文字数では無い事に注意)を示す<see cref="Int32"/>
  ''' </param>
  ''' <returns>
  '''   元の文字列 <paramref name="str"/> の バイト数が <paramref name="len"/> 以下になるように、右側を切り捨てます。
  ''' </returns>
  ''' <exception cref="ArgumentException">
  '''   <paramref name="len"/> が負です。
  ''' </exception>
  ''' <remarks>
  '''   対象文字列の各文字のバイト数変換した場合に、<paramref name="len" />で示されるバイト数に収まるように右側を切り捨てます。
  ''' </remarks>
  Public Shared Function LeftBX(ByVal str As String, ByVal len As Integer) As String
    If String.IsNullOrEmpty(str) Then Return str
    Select Case len
      Case 0 : Return ""
      Case Is < 0 : Throw New ArgumentException("取り出す文字列のバイト数に誤りがあります。", "len")
    End Select

    Dim encoding As Encoding = GetSjisEncoding()
    Dim charBytes As Byte() = encoding.GetBytes(str)
    If (len >= charBytes.Length) Then Return str

    Dim i As Integer = 0
    ' Half-width katakana bytes are not lead bytes, so each one counts as a single byte here.
    While (i < len)
      If (IsLeadByte(charBytes(i))) Then
        '   カレントが2bytes文字 Lead Byteであるなら、Tail Bytesもあるはずである。次のBytesを調べ、2バイト目ならば2バイ
        '   ト文字を構成していると判断する。
        i = i + 1
        ' Either the trail byte would land at or past len, or the next byte cannot be a trail
        ' byte. Stepping back leaves the lead byte out, so the cut never splits a character.
        ' Example: "aあ" is 3 bytes, and with len 2 only "a" is kept.
        If (i >= len OrElse Not IsTrailByte(charBytes(i))) Then
          i = i - 1
          Exit While
        End If
      End If
      i = i + 1
    End While

    ' When i is 0 this gives an empty array, so a text that starts with a double-byte character
    ' and len 1 returns "".
    ReDim Preserve charBytes(i - 1)
    Return encoding.GetString(charBytes)
  End Function

  ''' <summary>
  '''   文字列を左詰めする。
  ''' </summary>
  ''' <param name="str">対象文字列。</param>
  ''' <param name="len">
  '''   取り出す文字列のバイト数(文字数では無い事に注意)を示す<see cref="Int32"/>
  ''' </param>
  ''' <param name="fillChar">
  '''   基数部の空いた部分に利用する詰め物文字
  ''' </param>
  ''' <returns>
  '''   元の文字列 <paramref name="str"/> の バイト数が <paramref name="len"/> 以下になるように、右側を切り捨てた後、左詰め
  '''   される。また、フィールド幅が 文字列の長さよりも大きい場合、<paramref name="fillChar"/>を右側に追加して指定した長
  '''   さの文字列にします。
  ''' </returns>
  ''' <exception cref="ArgumentException">
  '''   <paramref name="len"/> が負です。
  ''' </exception>
  ''' <remarks>
  '''   対象文字列の各文字のバイト数変換した場合に、<paramref name="len" />で示されるバイト数に収まるように右側を切り捨てます。
  ''' </remarks>
  Public Shared Function Justify(ByVal str As String, ByVal len As Integer, Optional ByVal fillChar As Char = " "c) As String
    If len < 0 Then Throw New ArgumentException("サイズが不正です")

    If str Is Nothing Then str = ""
    Dim byteLen As Integer = LenB(str)
    If (byteLen > len) Then
      str = LeftBX(str, len)
      byteLen = LenB(str)
    End If

    If (byteLen < len) Then
      Dim fillCharLen As Integer = LenB(fillChar.ToString())
      Dim sb As StringBuilder = New StringBuilder(str)
      Do
        sb.Append(fillChar)
        byteLen = byteLen + fillCharLen
      Loop While (byteLen < len)
      If (byteLen > len) Then
        sb.Length -= 1
        byteLen = byteLen - fillCharLen
        While (byteLen < len)
          sb.Append(" "c)
          byteLen = byteLen + 1
        End While
      End If
      str = sb.ToString()
    End If
    Return str
  End Function

  ''' <summary>
  '''   文字列(改行を含むことは出来る)を One byte = 1 column 半角含め＝指定された幅で折り返した配列として返す。
  ''' </summary>
  ''' <param name="text">対象文字列。</param>
  ''' <param name="width">全幅</param>
  ''' <returns>対象文字列を行配列にして返す</returns>
  ''' <exception cref="ArgumentException">
  '''   <paramref name="width"/>は2以上が必要です。
  ''' </exception>
  Public Shared Function SplitText(ByVal text As String, ByVal width As Integer) As String()
    ' Width must leave room for one double-byte character. With width 1, LeftBX returns "" for a
    ' line that starts with one, MidB(item, 0) hands back the same text, and the loop below would
    ' never end.
    If width < 2 Then Throw New ArgumentException("widthは2以上必要です")
    ' Null or empty text still gives one empty line, never an empty array.
    If String.IsNullOrEmpty(text) Then Return New String() {""}

    Dim lines As List(Of String) = New List(Of String)()
    ' CRLF is tried first, so it counts as one break. Consecutive breaks and a trailing break give
    ' empty lines.
    Dim items As String() = System.Text.RegularExpressions.Regex.Split(text, "(?:\r\n|\r|\n)")
    For Each item In items
      If String.IsNullOrEmpty(item) Then
        lines.Add("")
        Continue For
      End If
      While LenB(item) > width
        Dim val As String = LeftBX(item, width)
        Dim byteLen As Integer = LenB(val)
        ' MidB takes a zero-based offset, so this drops exactly the bytes just emitted. Cut lines
        ' are re-decoded, so characters missing from Shift-JIS appear as ■ in them.
        item = MidB(item, byteLen)
        lines.Add(val)
      End While
      If item.Length > 0 Then
        lines.Add(item)
      End If
    Next
    Return lines.ToArray()
  End Function

  ''' <summary>
  '''   文字列(改行を含むことは出来る)を One byte = 1 column 半角含め＝指定された幅で折り返します。
  ''' </summary>
  ''' <param name="text">対象文字列。</param>
  ''' <param name="width">全幅</param>
  ''' <returns>対象文字列を<c>&lt;CR&gt;&lt;LF&gt;</c>を付加して返す</returns>
  ''' <exception cref="ArgumentException">
  '''   <paramref name="width"/>は2以上が必要です。
  ''' </exception>
  Public Shared Function WrapText(ByVal text As String, ByVal width As Integer) As String
    If width < 2 Then Throw New ArgumentException("widthは2以上必要です")
    If String.IsNullOrEmpty(text) Then Return ""

    Const OPTIONS As System.Text.RegularExpressions.RegexOptions = System.Text.RegularExpressions.RegexOptions.Singleline
    ' With Singleline, the lazy group takes everything up to one trailing line break. Stripping
    ' that break keeps SplitText from adding an empty last line. The trim below then keeps the
    ' final CRLF only when the input ended with a break. Example: "ab\n" gives "ab\r\n" and "ab"
    ' gives "ab".
    Dim match As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(text, "^(.*?)(?:\r\n|\r|\n)\z", OPTIONS)
    If (match.Success) Then text = match.Groups(1).Value

    Dim sb As StringBuilder = New StringBuilder()
    Dim items As String() = SplitText(text, width)
    For Each item In items
      ' Every line gets CRLF, so CRLF, CR and LF in the input all come out as CRLF.
      sb.Append(item).Append(vbCrLf)
    Next
    If (sb.Length >= 2 AndAlso Not match.Success) Then sb.Length -= 2
    Return sb.ToString()
  End Function
#End Region

#Region "IsXxxShiftJIS"
  ''' <summary>
  '''   文字列がすべて半角文字列であるかどうかを判定します。
  ''' </summary>
  ''' <param name="value"> 対象文字列。</param>
  ''' <returns>すべて半角文字列である場合には、<c>True</c> を返します。</returns>
  Public Shared Function IsAllHalf(ByVal value As String) As Boolean
    If (String.IsNullOrEmpty(value)) Then Return True
    ' Each Shift-JIS character is one or two bytes, so equal counts mean every character is
    ' single-byte. A character missing from Shift-JIS is counted as the two-byte ■.
    Return GetSjisEncoding().GetByteCount(value) = value.Length
  End Function

  ''' <summary>
  '''   文字列がすべて全角文字列であるかどうかを判定します。
  ''' </summary>
  ''' <param name="value"> 対象文字列。</param>
  ''' <returns>すべて全角文字列である場合には、<c>True</c> を返します。</returns>
  Public Shared Function IsAllWide(ByVal value As String) As Boolean
    If (String.IsNullOrEmpty(value)) Then Return True
    ' Likewise, twice the character count means every character is double-byte.
    Return GetSjisEncoding().GetByteCount(value) = (value.Length * 2)
  End Function

  ''' <summary>
  '''   文字列がすべてShift-JISに変換できるものであるかを判定します。(変換できない文字は、絵文字や 一部特殊文字です。)
  ''' </summary>
  ''' <param name="value"> 対象文字列。</param>
  ''' <returns>すべてShift-JISに変換できるものである場合には、<c>True</c> を返します。</returns>
  <Diagnostics.DebuggerHidden()>
  Public Shared Function IsConvatableShiftJIS(ByVal value As String) As Boolean
    If (String.IsNullOrEmpty(value)) Then Return True
    Try
      ' The exception fallback throws at the first character Shift-JIS lacks. The byte count
      ' itself is not used.
      GetSjisEncodingWithException().GetByteCount(value)
      Return True
    Catch ex As EncoderFallbackException
      Return False
    End Try
  End Function

  ''' <summary>
  '''   文字列の長さが指定した大きさと同じかどうかを調べます。
  ''' </summary>
  ''' <param name="value"> 対象文字列。</param>
  ''' <param name="length">文字列の大きさ (全角半角同一単位)。</param>
  ''' <returns>
  '''   大きさが等しい場合には、<c>True</c> が返されます。大きければ<c>False</c>、小さければ<c>False</c> を返します。
  ''' </returns>
  Public Shared Function EqTextLength(ByVal value As String, ByVal length As Integer) As Boolean
    ' Null or empty returns True for any length, not only for 0.
    If (String.IsNullOrEmpty(value)) Then Return True
    Return LenB(value) = length
  End Function

  ''' <summary>
  '''   文字列の長さが指定した大きさ以下かどうかを調べます。
  ''' </summary>
  ''' <param name="value"> 対象文字列。</param>
  ''' <param name="length">文字列の大きさ (全角半角同一単位)。</param>
  ''' <returns>
  '''   大きさが指定の大きさと等しいか小さい場合は <c>True </c> が返されます。それ以外には <c> False</c> が返されます。
  ''' </returns>
  Public Shared Function LeTextLength(ByVal value As String, ByVal length As Integer) As Boolean
    ' Null or empty passes regardless of length.
    If (String.IsNullOrEmpty(value)) Then Return True
    Return LenB(value) <= length
  End Function
#End Region

#Region "GetUnconvatableShiftJIS"
  ''' <summary>
  '''   最初（文字列の先頭が 0）に Shift-JIS 変換できない文字とその位置を取得します。
  ''' </summary>
  ''' <param name="value"> 対象文字列。</param>
  ''' <returns>
  '''   変換できない文字が含まれている場合には、その文字と位置。含まれていない場合には <c>Nothing</c>。
  ''' </returns>
  <Diagnostics.DebuggerHidden()>
  Public Shared Function GetUnconvatableShiftJIS(ByVal value As String) As StringCharInfo
    If (String.IsNullOrEmpty(value)) Then Return Nothing
    Try
      ' Only the first unencodable character is reported, because the exception stops the count.
      GetSjisEncodingWithException().GetByteCount(value)
      Return Nothing
    Catch ex As EncoderFallbackException
      '   Encode できなかった文字を取得します。
      Return New StringCharInfo(ex.CharUnknown, ex.Index)
    End Try
  End Function
#End Region
#End Region
End Class
