Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>文字列処理汎用関数用のモジュールです。</summary>
Public NotInheritable Class StrFunc
#Region "定数"
  ''' <summary>制御コード検出用正規表現。</summary>
  Private Const PATT_CTRLCODE As String = "[\x00-\x1F\x7F-\x9F\u2000-\u200F\u2028-\u202F\u2060-\u206F\uFFF0-\uFFFF]"

  ''' <summary>改行コードを除く制御コード検出用正規表現。</summary>
  Private Const PATT_CTRLCODE_WITHOUT_CRLF As String = "[\x00-\x09\x0B-\x0C\x0E-\x1F\x7F-\x9F\u2000-\u200F\u2028-\u202F\u2060-\u206F\uFFF0-\uFFFF]"

  ''' <summary>外字検出用正規表現。</summary>
  Private Const PATT_GAIJI As String = "[\uE000-\uF8FF]"

  ''' <summary>半角アスキー文字列。全角の同等の文字と1対1対応。</summary>
  Private Const TBL_HAN_ASCII As String = " !#$%&'()*+,-./0123456789:;<=>?@" &
                                          "ABCDEFGHIJKLMNOPQRSTUVWXYZ[\]^_`" &
                                          "abcdefghijklmnopqrstuvwxyz{|}~"

  ''' <summary>半角カタカナ文字列（濁点・半濁点無し）。</summary>
  Private Const TBL_HAN_KANA As String = "｡｢｣､･ｧｨｩｪｫｬｭｮｯｰｱｲｳｴｵｶｷｸｹｺｻｼｽｾｿ" &
                                         "ﾀﾁﾂﾃﾄﾅﾆﾇﾈﾉﾊﾋﾌﾍﾎﾏﾐﾑﾒﾓﾔﾕﾖﾗﾘﾙﾚﾛﾜｦﾝﾞﾟ"

  ''' <summary>濁点・半濁点付きの半角カタカナ文字列。全角の同等の文字と1対1対応。</summary>
  Private Const TBL_HAN_KANA_PAIR As String = "ｳﾞｶﾞｷﾞｸﾞｹﾞｺﾞｻﾞｼﾞｽﾞｾﾞｿﾞﾀﾞﾁﾞﾂﾞﾃﾞﾄﾞﾊﾞﾋﾞﾌﾞﾍﾞﾎﾞﾊﾟﾋﾟﾌﾟﾍﾟﾎﾟ"

  ''' <summary>全角アスキー文字列。半角の同等の文字と1対1対応。</summary>
  Private Const TBL_ZEN_ASCII As String = "　！＃＄％＆’（）＊＋，－．／" &
                                          "０１２３４５６７８９：；＜＝＞？＠" &
                                          "ＡＢＣＤＥＦＧＨＩＪＫＬＭＮＯ" &
                                          "ＰＱＲＳＴＵＶＷＸＹＺ［￥］＾＿‘" &
                                          "ａｂｃｄｅｆｇｈｉｊｋｌｍｎｏ" &
                                          "ｐｑｒｓｔｕｖｗｘｙｚ｛｜｝～"

  ''' <summary>全角カタカナ文字列（濁点・半濁点無し）。半角の同等の文字と1対1対応。</summary>
  Private Const TBL_ZEN_KATAKANA As String = "。「」、・ァィゥェォャュョッーア" &
                                             "イウエオカキクケコサシスセソタ" &
                                             "チツテトナニヌネノハヒフヘホマ" &
                                             "ミムメモヤユヨラリルレロワヲン" &
                                             "゛゜"

  ''' <summary>濁点・半濁点付きの全角カタカナ文字列。半角の同等の文字と1対1対応。</summary>
  Private Const TBL_ZEN_KATAKANA_PAIR As String = "ヴガギグゲゴザジズゼゾダヂヅデド" &
                                                  "バビブベボパピプペポ"
#End Region

#Region "変数"
  ''' <summary>半角→全角変換用辞書。半角文字列がキー、全角文字が値。</summary>
  Private Shared s_Han2Zen As New Dictionary(Of String, Char)
  ''' <summary>半角→全角変換の置換元文字列の正規表現。</summary>
  Private Shared s_Han2ZenRegex As Regex = Nothing
  ''' <summary>全角→半角変換用辞書。全角文字がキー、半角文字列が値。</summary>
  Private Shared s_Zen2Han As New Dictionary(Of Char, String)
  ''' <summary>全角→半角変換の置換元文字列の正規表現。</summary>
  Private Shared s_Zen2HanRegex As Regex = Nothing
#End Region

  ''' <summary>
  ''' Every member is Shared, so no instance is ever needed.
  ''' </summary>
  Private Sub New()
  End Sub

#Region "パブリックメソッド"

#Region "数値／文字列変換"
  ''' <summary>半角空白を指定された長@さだけ返します。</summary>
  ''' <param name="length">長@さ</param>
  ''' <returns>半角空白を指定された長@さだけ格納した文字列</returns>
  ''' <exception cref="System.ArgumentException"><paramref name="length"/> が負の場合</exception>
  Public Shared Function Space(length As Integer) As String
    If length < 0 Then Throw New ArgumentException("長さが不正です: " & length)
    Return If(length = 0, "", New String(" "c, length))
  End Function

  ''' <summary>制御コードを除いた文字列を返します。</summary>
  ''' <param name="value">文字列</param>
  ''' <returns>制御コードを除いた文字列</returns>
  Public Shared Function TrimCtrlCode(value As String) As String
    ' Null and empty are returned as they are, so null stays null.
    Return If(String.IsNullOrEmpty(value), value, Regex.Replace(value, PATT_CTRLCODE, ""))
  End Function

  ''' <summary>外字を指定された文字列に置換します。</summary>
  ''' <param name="value">文字列</param>
  ''' <param name="replacement">置換文字列</param>
  ''' <returns>外字を置換した文字列</returns>
  Public Shared Function ReplaceGaiji(value As String, replacement As String) As String
    ' Regex.Replace treats $ in replacement as a substitution, so a literal $ must be written as
    ' $$.
    Return If(String.IsNullOrEmpty(value), value, Regex.Replace(value, PATT_GAIJI, replacement))
  End Function

  ''' <summary>
  ''' 文字列を数値型あるいは null許容数値型に変換して返します。
  ''' 文字列が null、空字列、空白文字からなる場合、null を返します。
  ''' </summary>
  ''' <typeparam name="T">null許容数値型</typeparam>
  ''' <param name="value">文字列</param>
  ''' <returns>変換結果として得られた <typeparamref name="T"/> 型の数値</returns>
  Public Shared Function ToNumNullable(Of T As Structure)(value As String) As T?
    If String.IsNullOrEmpty(value) Then Return Nothing
    value = value.Trim()
    If value.Length = 0 Then Return Nothing

    Dim ret As T?
    Try
      ' Unlike ToNum, a failed conversion is not swallowed. It is rethrown as
      ' InvalidCastException with the original exception kept as the inner one. Whitespace-only
      ' input returns Nothing instead of throwing.
      ret = New T?(CType(Convert.ChangeType(value, GetType(T)), T))
    Catch ex As Exception
      Throw New InvalidCastException(String.Format("'{0}' を数値に変換できません", value), ex)
    End Try
    Return ret
  End Function

  ''' <summary>
  ''' 文字列を数値型に変換します。
  ''' <paramref name="value"/> が null、空字列の場合
  ''' あるいは <paramref name="value"/> が変換付加能でない場合、0 を返します。
  ''' </summary>
  ''' <typeparam name="T">数値型</typeparam>
  ''' <param name="value">文字列</param>
  ''' <returns>変換結果として得られた <typeparamref name="T"/> 型の数値</returns>
  Public Shared Function ToNum(Of T As Structure)(value As String) As T
    ' Nothing converts to default(T), which is 0 for numeric types.
    Return ToNum(Of T)(value, Nothing)
  End Function

  ''' <summary>
  ''' 文字列を数値型に変換します。
  ''' <paramref name="value"/> が null、空字列の場合
  ''' あるいは <paramref name="value"/> が変換付加能でない場合、<paramref name="defaultValue"/> を返します。
  ''' </summary>
  ''' <typeparam name="T">数値型</typeparam>
  ''' <param name="value">文字列</param>
  ''' <param name="defaultValue">デフォルト値</param>
  ''' <returns>変換結果として得られた <typeparamref name="T"/> 型の数値</returns>
  Public Shared Function ToNum(Of T As Structure)(value As String, defaultValue As T) As T
    If String.IsNullOrEmpty(value) Then Return defaultValue
    Try
      ' Any exception, including overflow, falls back to defaultValue.
      Return CType(Convert.ChangeType(value, GetType(T)), T)
    Catch ex As Exception
      Return defaultValue
    End Try
  End Function

  ''' <summary>
  ''' 文字列をブール型に変換します。
  ''' <paramref name="value"/> が null、空文字の場合あるいは変換できない場合、偽を返します。
  ''' </summary>
  ''' <param name="value">文字列</param>
  ''' <returns>変換結果として得られたブール型の値</returns>
  Public Shared Function ToBool(value As String) As Boolean
    Return ToBool(value, False)
  End Function

  ''' <summary>
  ''' 文字列をブール型に変換します。
  ''' <paramref name="value"/> が null、空文字の場合あるいは変換できない場合、<paramref name="defaultValue"/> を返します。
  ''' </summary>
  ''' <param name="value">文字列</param>
  ''' <param name="defaultValue">デフォルト値</param>
  ''' <returns>変換結果として得られたブール型の値</returns>
  Public Shared Function ToBool(value As String, defaultValue As Boolean) As Boolean
    If String.IsNullOrEmpty(value) Then Return defaultValue
    Try
      ' CBool accepts "True" or "False" in any case, and numeric strings, where nonzero is True.
      ' For example, "1" gives True and "0" gives False.
      Return CBool(value)
    Catch ex As Exception
      Return defaultValue
    End Try
  End Function

  ''' <summary>
  ''' 均一化された文字列を返します。
  ''' <paramref name="width"/> が 0 以下の場合は例外を発生します。
  ''' </summary>
  ''' <typeparam name="T">変換元の型</typeparam>
  ''' <param name="value">文字に変換する数値</param>
  ''' <param name="width">文字列化する時、<paramref name="value"/> を均一化する長@さ</param>
  ''' <returns>均一化された文字列。均一化上の問題から、<paramref name="value"/> が
  ''' null の場合、半角空白を <paramref name="width"/> だけ返します。</returns>
  Private Overloads Shared Function UniformNum(Of T As Structure)(value As T?, width As Integer) As String
    If width <= 0 Then Throw New ArgumentException("widthの値が0以下です")
    ' A null value still yields exactly width characters, so fixed-width output keeps its
    ' columns.
    If Not value.HasValue Then Return Space(width)

    ' The inner Format builds a format string such as "{0:d5}" for width 5. The d specifier
    ' zero-pads to at least that many digits, and Substring keeps only the last width
    ' characters, so 42 gives "00042" and 123456 with width 4 gives "3456". The d specifier only
    ' accepts integral types.
    Dim s As String = String.Format(String.Format("{{0:d{0}}}", width), value.Value)
    Return s.Substring(s.Length - width, width)
  End Function

#End Region

#Region "書式の調整"
  ''' <summary>
  ''' 文字列を読み、半角空白（U+0020）、全角空白（U+3000）、水平タブ（U+0009）、カンマを
  ''' 取り除いた文字列を数値化します。 文字列が null あるいは空文字の場合は 0 を返します。
  ''' </summary>
  ''' <typeparam name="T">変換先の型</typeparam>
  ''' <param name="value">文字列</param>
  ''' <returns>変換された数値</returns>
  Public Shared Function DeformatValue(Of T As Structure)(value As String) As T
    ' Null or whitespace returns default(T), which is 0 for numeric types. There is no catch, so
    ' text that still fails to convert after stripping throws.
    If String.IsNullOrWhiteSpace(value) Then Return Nothing
    ' Removes half-width spaces, full-width spaces, tabs and commas, so " 1,234 " becomes
    ' "1234".
    value = Regex.Replace(value, "[ 　\t,]", "")
    Return CType(Convert.ChangeType(value, GetType(T)), T)
  End Function

  ''' <summary>正規表現パターンをエスケープします。</summary>
  ''' <param name="pattern">正規表現パターン</param>
  ''' <returns>エスケープされた正規表現パターン</returns>
  Public Overloads Shared Function EscapeRegexPattern(pattern As String) As String
    Return Regex.Escape(pattern)
  End Function

  ''' <summary>文字列中の引用符文字をエスケープします。</summary>
  ''' <param name="str">文字列</param>
  ''' <param name="quote">引用符</param>
  ''' <returns>引用符文字をエスケープした文字列</returns>
  Public Shared Function EscapeQuote(str As String, Optional quote As Char = "'"c) As String
    ' Each quote is doubled, so it's becomes it''s.
    Return If(str Is Nothing, Nothing,
                          str.Replace(quote, quote & quote))
  End Function

  ''' <summary>文字列を引用符で囲み、文字列中の引用符文字をエスケープした文字列を返します。</summary>
  ''' <param name="str">文字列</param>
  ''' <param name="quote">引用符</param>
  ''' <returns>引用符を加え、文字列中の引用符文字をエスケープした文字列</returns>
  Public Shared Function QuotedStr(str As String, Optional quote As Char = "'"c) As String
    ' Null and empty both give just the two quote characters.
    Return If(String.IsNullOrEmpty(str),
              quote & quote,
              quote & EscapeQuote(str, quote) & quote)
  End Function
#End Region

#Region "文字列検索"
  ''' <summary>
  ''' 文字列の先頭から指定された長@さを取得します。
  ''' <paramref name="value"/> が null の場合、空文字を返します。
  ''' </summary>
  ''' <param name="value">文字列</param>
  ''' <param name="length">長@さ</param>
  ''' <returns><paramref name="value"/> の先頭から <paramref name="length"/> 文字
  ''' 分の文字列</returns>
  ''' <exception cref="ArgumentException"><paramref name="length"/> が 0 を下回る場合</exception>
  Public Shared Function Left(value As String, length As Integer) As String
    If length < 0 Then
      Throw New ArgumentException("lengthが0を下回っています")
    End If
    If value Is Nothing Then value = ""
    ' A string shorter than length is returned unpadded, unlike LeftS.
    If length < value.Length Then
      Return value.Substring(0, length)
    Else
      Return value
    End If
  End Function

  ''' <summary>
  ''' 文字列の先頭から指定された長@さを取得します。
  ''' <paramref name="value"/> が null の場合、空文字を返します。
  ''' 文字列の長@さが指定された長@さに満たない場合は
  ''' 後ろに半角空白を補います。
  ''' </summary>
  ''' <param name="value">文字列</param>
  ''' <param name="length">長@さ</param>
  ''' <returns><paramref name="value"/> の先頭から <paramref name="length"/> 文字
  ''' 分の文字列。<paramref name="value"/> の文字列が <paramref name="length"/> 未満の
  ''' 場合は足りない長@さ分の半角空白を末尾に追加して返します。</returns>
  ''' <exception cref="ArgumentException"><paramref name="length"/> が 0 を下回る場合</exception>
  Public Shared Function LeftS(value As String, length As Integer) As String
    If length < 0 Then
      Throw New ArgumentException("lengthが0を下回っています")
    End If
    If value Is Nothing Then value = ""
    Select Case length
      Case Is < value.Length
        Return value.Substring(0, length)
      Case Is > value.Length
        Return value & Space(length - value.Length)
      Case Else
        Return value
    End Select
  End Function

  ''' <summary>
  ''' 文字列の末尾から指定された長@さを取得します。
  ''' <paramref name="value"/> が null の場合、空文字を返します。
  ''' 文字列の長@さが指定された長@さに満たない場合は
  ''' 前に半角空白を補います。
  ''' </summary>
  ''' <param name="value">文字列</param>
  ''' <param name="length">長@さ</param>
  ''' <returns><paramref name="value"/> の末尾から <paramref name="length"/> 文字
  ''' 分の文字列。<paramref name="value"/> の文字列が <paramref name="length"/> 未満の
  ''' 場合は足りない長@さ分の半角空白を初めに追加して返します。</returns>
  ''' <exception cref="ArgumentException"><paramref name="length"/> が 0 を下回る場合</exception>
  Public Shared Function RightS(value As String, length As Integer) As String
    If length < 0 Then
      Throw New ArgumentException("lengthが0を下回っています")
    End If
    If value Is Nothing Then value = ""
    Select Case length
      Case Is < value.Length
        ' Keeps the last length characters.
        Return value.Substring(value.Length - length, length)
      Case Is > value.Length
        Return Space(length - value.Length) & value
      Case Else
        Return value
    End Select
  End Function

  ''' <summary>
  ''' 文字列の指定した場所から指定された長@さを取得します。
  ''' <paramref name="value"/> が null の場合、空文字を返します。
  ''' 文字列の長@さが指定された長@さに満たない場合は
  ''' 後ろに半角空白を補います。
  ''' </summary>
  ''' <param name="value">文字列</param>
  ''' <param name="start">場所</param>
  ''' <param name="length">長@さ</param>
  ''' <returns><paramref name="value"/> の <paramref name="start"/> から
  ''' <paramref name="length"/> 文字分の文字列</returns>
  ''' <exception cref="ArgumentException">
  ''' <paramref name="start"/> が 0 を下回る場合
  ''' あるいは <paramref name="length"/> が 0 を下回る場合
  ''' </exception>
  Public Shared Function MidS(value As String, start As Integer, length As Integer) As String
    If start < 0 Then
      Throw New ArgumentException("startが0を下回っています")
    End If
    If length < 0 Then
      Throw New ArgumentException("lengthが0を下回っています")
    End If
    If value Is Nothing Then value = ""
    ' Past the end, the value is padded with spaces up to start + length and the tail is taken.
    ' For example, "abc" with start 2 and length 3 gives "c  ", and start 5 with length 2 gives
    ' two spaces.
    If (start + length) <= value.Length Then
      Return value.Substring(start, length)
    Else
      Return RightS(value & Space((start + length) - value.Length), length)
    End If
  End Function
#End Region

#Region "文字列判定"
  ''' <summary>
  ''' 文字列が null 及び空文字でない場合、True を返します。
  ''' 文字列が null あるいは空文字の場合、False を返します。
  ''' </summary>
  ''' <param name="value">文字列</param>
  ''' <returns>値を有している場合 True、それ以外の場合 False</returns>
  Public Shared Function HasValue(value As String) As Boolean
    Return Not String.IsNullOrEmpty(value)
  End Function

  ''' <summary>
  ''' 文字列が数字だけで構成されている場合 True を、それに外れる文字が含まれている場合、
  ''' あるいは null、空文字である場合 False を返します。
  ''' </summary>
  ''' <param name="value">文字列</param>
  ''' <returns>数値として認められる場合 True、それ以外の場合 False</returns>
  Public Overloads Shared Function IsNumeric(value As String) As Boolean
    ' Only ASCII 0 to 9 pass. Signs, decimal points and full-width digits all fail.
    Return (Not String.IsNullOrEmpty(value) AndAlso Regex.IsMatch(value, "\A[0-9]+\z"))
  End Function

  ''' <summary>
  ''' 文字列内に制御コードが含まれる場合 False を、それ以外の場合 True を返します。
  ''' </summary>
  ''' <param name="value">文字列</param>
  ''' <returns>制御コードが含まれない場合 True、あるいは null、空文字の場合 True</returns>
  Public Shared Function NoCtrlCode(value As String) As Boolean
    ' Null and empty count as having no control codes.
    Return (String.IsNullOrEmpty(value) OrElse Not Regex.IsMatch(value, PATT_CTRLCODE))
  End Function

  ''' <summary>
  ''' 改行コードを除く制御コードが文字列内に含まれる場合 False を、それ以外の場合 True を返します。
  ''' </summary>
  ''' <param name="value">文字列</param>
  ''' <returns>改行コードを除く制御コードが含まれない場合 True、あるいは null、空文字の場合 True</returns>
  Public Shared Function NoCtrlCodeWithoutCrLf(value As String) As Boolean
    ' This pattern differs from PATT_CTRLCODE only by leaving out \x0A and \x0D, so both must be
    ' changed together.
    Return (String.IsNullOrEmpty(value) OrElse Not Regex.IsMatch(value, PATT_CTRLCODE_WITHOUT_CRLF))
  End Function

  ''' <summary>
  ''' 文字列内に外字が含まれる場合 False を、それ以外の場合 True を返します。
  ''' </summary>
  ''' <param name="value">文字列</param>
  ''' <returns>外字が含まれない場合 True、あるいは null、空文字の場合 True</returns>
  Public Shared Function NoGaiji(value As String) As Boolean
    Return (String.IsNullOrEmpty(value) OrElse Not Regex.IsMatch(value, PATT_GAIJI))
  End Function
#End Region

#Region "文字列の長@さ計算"
  ''' <summary>Shift_JIS エンコーディングでエンコードした場合のバイト数を計算します。</summary>
  ''' <param name="str">文字列</param>
  ''' <returns>Shift_JIS エンコーディングでエンコードした場合のバイト数</returns>
  Public Shared Function DbcsLenB(str As String) As Integer
    If String.IsNullOrEmpty(str) Then Return 0

    Dim length As Integer = 0
    Dim prev As Char = Nothing
    For Each c As Char In str
      ' Surrogate handling: the high half adds nothing, and the low half adds 2 only when a high
      ' half came just before it. A full pair counts 2 bytes, and a lone low surrogate counts 0.
      ' For example, "Aあｱ" gives 1 + 2 + 1 = 4.
      If IsSbcsChar(c) Then
        ' 半角
        length += 1
      ElseIf Char.IsHighSurrogate(c) Then
        ' サロゲートペアの上位の場合無視
      ElseIf Char.IsLowSurrogate(c) Then
        ' サロゲートペアの下位の場合、前の HighSurrogate と合算する
        If Char.IsHighSurrogate(prev) Then
          length += 2
        End If
      Else
        ' Shift_JIS のマルチバイト文字は2バイト
        length += 2
      End If
      prev = c
    Next
    Return length
  End Function

  ''' <summary>
  ''' 指定された文字がシフト JIS 文字コードにおける半角に該当するならば true を返します。
  ''' </summary>
  ''' <param name="c">文字</param>
  ''' <returns>シフト JIS 文字コードにおける半角の場合 true、それ以外の場合 false</returns>
  Public Shared Function IsSbcsChar(c As Char) As Boolean
    ' 0x00 - 0x9f までの文字は半角扱い。
    ' 0xff61 - 0xff9f までの文字は半角カタカナ
    Select Case AscW(c)
      ' 0x80 to 0x9F are counted as single-byte along with ASCII. Half-width katakana FF61 to
      ' FF9F also count as one byte.
      Case &H0 To &H9F, &HFF61 To &HFF9F
        Return True
      Case Else
        Return False
    End Select
  End Function

  ''' <summary>
  ''' 文字列がシフト JIS 文字コードにおける半角のみから構成される場合、true を返します。
  ''' </summary>
  ''' <param name="value">文字列</param>
  ''' <returns>シフト JIS 文字コードにおける半角のみから構成される場合 true、それ以外の場合 false</returns>
  Public Shared Function IsAllHalf(value As String) As Boolean
    ' Null or empty returns True here, and also in IsAllWide.
    Return (String.IsNullOrEmpty(value) OrElse value.All(Function(c As Char) IsSbcsChar(c)))
  End Function

  ''' <summary>
  ''' 文字列がシフト JIS 文字コードにおける全角のみから構成される場合、true を返します。
  ''' </summary>
  ''' <param name="value">文字列</param>
  ''' <returns>シフト JIS 文字コードにおける全角のみから構成される場合 true、それ以外の場合 false</returns>
  Public Shared Function IsAllWide(value As String) As Boolean
    Return (String.IsNullOrEmpty(value) OrElse value.All(Function(c As Char) Not IsSbcsChar(c)))
  End Function
#End Region

#Region "文字種変換"
  ''' <summary>
  ''' 半角文字を全角文字に変換するテーブルを初期化します。
  ''' 記号の一部は Shift_JIS 文字コード体系上でのみ互換のあるものを採用しています。
  ''' </summary>
  Private Shared Sub InitHanZenTable()
    ' Cuts the voiced-kana table into two-character units such as "ｶﾞ". Its 52 characters give
    ' 26 pairs, matching the 26 characters of TBL_ZEN_KATAKANA_PAIR.
    Dim tblHanKanaPair As IEnumerable(Of String) =
      Enumerable.Range(0, TBL_HAN_KANA_PAIR.Length \ 2).Select(Function(ix As Integer) TBL_HAN_KANA_PAIR.Substring(ix * 2, 2))

    ' Zip pairs by position and silently drops the surplus of the longer sequence, so each
    ' half-width table must stay in the same order and length as its full-width partner. The
    ' double quote is added as its own entry because TBL_HAN_ASCII leaves it out.
    Dim hanZens =
      TBL_HAN_ASCII.Zip(TBL_ZEN_ASCII, Function(h As Char, z As Char) New With {.Han = h.ToString(), .Zen = z}) _
      .Concat(TBL_HAN_KANA.Zip(TBL_ZEN_KATAKANA, Function(h As Char, z As Char) New With {.Han = h.ToString(), .Zen = z})) _
      .Concat(New String() {""""}.Zip(New Char() {Convert.ToChar(8221)}, Function(h As String, z As Char) New With {.Han = h, .Zen = z})) _
      .Concat(tblHanKanaPair.Zip(TBL_ZEN_KATAKANA_PAIR, Function(h As String, z As Char) New With {.Han = h, .Zen = z}))

    ' ToDictionary throws ArgumentException on a duplicate key, so every half-width string must
    ' appear only once across all tables.
    s_Han2Zen = hanZens.ToDictionary(Function(t) t.Han, Function(t) t.Zen)
    ' Full-width characters must also be unique. A voiced kana maps back to two half-width
    ' characters, so ガ becomes "ｶﾞ".
    s_Zen2Han = hanZens.ToDictionary(Function(t) t.Zen, Function(t) t.Han)

    ' 変換する正規表現の指定。
    ' 全角カタカナを正規表現の文字クラスにすることで判定可能ですが、手間とわかり易さ優先で
    ' 格納している文字を指定。
    Dim sb As New StringBuilder
    ' The alternatives are tried left to right. The two-character voiced and semi-voiced forms
    ' come first so that "ｶﾞ" becomes one full-width character instead of カ followed by ゛.
    sb.Append("(?<kanaD>[ｳｶｷｸｹｺｻｼｽｾｿﾀﾁﾂﾃﾄﾊﾋﾌﾍﾎ]ﾞ)|")
    sb.Append("(?<kanaH>[ﾊﾋﾌﾍﾎ]ﾟ)|")
    ' The class includes ﾞ and ﾟ, so a sound mark with no valid base converts to the standalone
    ' ゛ or ゜.
    sb.Append("(?<kana>[").Append(String.Join("", TBL_HAN_KANA.Cast(Of Char))).Append("])|")
    sb.Append("(?<ascii>[\x20-\x7E])")
    s_Han2ZenRegex = New Regex(sb.ToString(), RegexOptions.ECMAScript)
    sb.Length = 0
    ' Every key is a single Char, so one character class matches anything the reverse dictionary
    ' can convert.
    sb.Append("[").Append(String.Join("", s_Zen2Han.Keys)).Append("]")
    s_Zen2HanRegex = New Regex(sb.ToString(), RegexOptions.ECMAScript)
  End Sub

  ''' <summary>
  ''' 全角変換します。濁点は濁点付き1文字です。
  ''' </summary>
  ''' <param name="str">変換元文字列</param>
  ''' <returns>全角変換後の文字列</returns>
  Public Shared Function Han2Zen(str As String) As String
    If str Is Nothing Then Return Nothing
    ' The tables and both regexes are built on the first call to either conversion and then
    ' reused.
    If s_Han2ZenRegex Is Nothing Then InitHanZenTable()
    Return s_Han2ZenRegex.Replace(str,
    Function(m As Match)
      Dim zen As Char
      ' A match with no dictionary entry is returned unchanged.
      Return If(s_Han2Zen.TryGetValue(m.Value, zen), CStr(zen), m.Value)
    End Function)
  End Function

  ''' <summary>
  ''' 半角変換します。濁点は濁点・半濁点それぞれで1文字です。
  ''' </summary>
  ''' <param name="str">変換元文字列</param>
  ''' <returns>半角変換後の文字列</returns>
  Public Shared Function Zen2Han(str As String) As String
    If str Is Nothing Then Return Nothing
    If s_Zen2HanRegex Is Nothing Then InitHanZenTable()
    Return s_Zen2HanRegex.Replace(str,
    Function(m As Match)
      Dim han As String = Nothing
      ' The pattern matches exactly one character, so the first character is the whole match.
      If Not s_Zen2Han.TryGetValue(m.Value.First(), han) Then Return m.Value
      Return han
    End Function)
  End Function
#End Region

#Region "文字列分割・取得"
  ''' <summary>文字列を改行コードごとに分割する列挙子を返します。</summary>
  ''' <param name="value">分割する文字列</param>
  ''' <returns>改行コードごとの文字列を返す列挙子</returns>
  Public Shared Iterator Function AsSplitLines(value As String) As IEnumerable(Of String)
    ' Iterator bodies run on the first MoveNext, so this exception appears when enumeration
    ' starts, not at the call.
    If value Is Nothing Then Throw New ArgumentNullException("value")
    ' Singleline lets . cross line breaks, but the lazy group stops at the first break. \r\n is
    ' tried before \r, so CRLF counts as one break. $ catches a last line that has no break
    ' after it.
    Dim lineRegex As New Regex("(.*?)(?:\r\n|\r|\n|$)", RegexOptions.Singleline)
    Dim match As Match = lineRegex.Match(value)
    ' A zero-length match means the end was reached. An empty string therefore yields nothing,
    ' "a\n" yields only "a", and "a\n\nb" yields "a", "", "b".
    Do While match.Success AndAlso match.Length > 0
      Yield match.Groups(1).Value
      match = lineRegex.Match(value, match.Index + match.Length)
    Loop
  End Function

  ''' <summary>文字列に含まれるすべての制御コードを取得する列挙子を返します。</summary>
  ''' <param name="value">対象の文字列</param>
  ''' <returns>文字列に含まれる制御コードの列挙子</returns>
  Public Shared Iterator Function GetCtrlCodes(value As String) As IEnumerable(Of StringCharInfo)
    ' Regex.Match throws on a null value, and like any iterator body this only happens once
    ' enumeration begins. Each match is one UTF-16 char, and Index is its position in the
    ' string.
    Dim match As Match = Regex.Match(value, PATT_CTRLCODE)
    Do While match.Success
      Yield New StringCharInfo(match.Value(0), match.Index)
      match = match.NextMatch()
    Loop
  End Function

  ''' <summary>文字列に含まれるすべての外字を取得する列挙子を返します。</summary>
  ''' <param name="value">対象の文字列</param>
  ''' <returns>文字列に含まれる外字の列挙子</returns>
  Public Shared Iterator Function GetGaijiCodes(value As String) As IEnumerable(Of StringCharInfo)
    Dim match As Match = Regex.Match(value, PATT_GAIJI)
    Do While match.Success
      Yield New StringCharInfo(match.Value(0), match.Index)
      match = match.NextMatch()
    Loop
  End Function
#End Region

#End Region

End Class

''' <summary>文字列中の文字とインデックスの情報を格納するためのクラスです。</summary>
Public Class StringCharInfo
  Private m_Char As Char
  Private m_Index As Integer

  ''' <summary>StringCharInfo クラスの新しいインスタンスを作成します。</summary>
  ''' <param name="char_p">文字</param>
  ''' <param name="index_p">文字列中の位置</param>
  Public Sub New(char_p As Char, index_p As Integer)
    m_Char = char_p
    m_Index = index_p
  End Sub

  ''' <summary>文字を取得します。</summary>
  ''' <returns>文字</returns>
  Public ReadOnly Property [Char] As Char
    Get
      Return m_Char
    End Get
  End Property

  ''' <summary>文字コードを取得します。</summary>
  ''' <returns>文字コード</returns>
  Public ReadOnly Property CharCode As Integer
    Get
      ' AscW returns the UTF-16 code unit, so each half of a surrogate pair reports its own
      ' value.
      Return AscW(Me.Char)
    End Get
  End Property

  ''' <summary>文字列中の位置を取得します。</summary>
  ''' <returns>文字列中の位置</returns>
  Public ReadOnly Property Index As Integer
    Get
      Return m_Index
    End Get
  End Property
End Class
