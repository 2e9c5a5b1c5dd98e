' Limits a TextBox by the Shift_JIS byte count of its content rather than by characters. Typed
' characters are caught as WM_CHAR in WndProc and checked by OnChar before the native control sees
' them. Pasted text arrives through OnPasteText, where LeftBX cuts it to fit the remaining bytes.
' Both paths count the current selection as free space, since it will be replaced.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Text

''' <summary>
''' 入力できる文字バイト数を制限できる TextBox コントロールです。
''' </summary>
<ToolboxItem(True), ToolboxBitmapAttribute(GetType(TextBox)), Description("入力できる文字バイト数を制限できる TextBox コントロールです。")> _
Public Class MaxBytesTextBox
    Inherits TextBoxExBase


    Private Const WM_CHAR As Integer = &H102
    ''' <summary>
    ''' No range check: zero or a negative value makes OnChar refuse every printable character and
    ''' OnPasteText cancel every paste.
    ''' </summary>
    Private m_MaxByteLength As Integer = 65535

    ''' <summary>
    ''' 入力された文字が最大文字バイト数を超える場合、入力を取り消します。
    ''' </summary>
    Protected Overridable Sub OnChar(ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' Control characters such as Backspace pass unchecked. Example: limit 10, text of 9 bytes,
        ' nothing selected. A two-byte character (2 > 1) is refused, and a one-byte character is
        ' accepted.
        If Not Char.IsControl(e.KeyChar) Then
            Dim s As String = e.KeyChar.ToString
            Dim sjis As Encoding = GetSjisEncoding()
            Dim ichar As Integer = sjis.GetByteCount(s)
            Dim all_byte As Integer = sjis.GetByteCount(Me.Text)
            Dim sel_byte As Integer = sjis.GetByteCount(Me.SelectedText)
            If (ichar > MaxByteLength - (all_byte - sel_byte)) Then
                e.Handled = True
            End If
        End If
    End Sub

    Protected Overrides Sub OnPasteText(ByVal e As PasteTextEventArgs)
        MyBase.OnPasteText(e)
        Dim s As String = e.Text
        Dim sjis As Encoding = GetSjisEncoding()
        Dim ichar As Integer = sjis.GetByteCount(s)
        Dim all_byte As Integer = sjis.GetByteCount(Me.Text)
        Dim sel_byte As Integer = sjis.GetByteCount(Me.SelectedText)
        Dim max As Integer = (MaxByteLength - (all_byte - sel_byte))
        If max <= 0 Then
            e.Handled = True
            Return
        End If
        ' Example: with 5 bytes of room and an 8-byte paste, the text is cut to at most 5 bytes on
        ' a character boundary.
        If max < ichar Then
            'やむを得ない
            e.Text = LeftBX(s, max)
        End If
    End Sub

    <DebuggerStepThrough()> _
    Protected Overrides Sub WndProc(ByRef msg As System.Windows.Forms.Message)
        Select Case msg.Msg
            Case WM_CHAR
                Dim e As New System.Windows.Forms.KeyPressEventArgs(ChrW(msg.WParam.ToInt32()))
                OnChar(e)
                ' A refused character is swallowed by not passing the message on to the base
                ' WndProc.
                If e.Handled Then
                    msg.Result = IntPtr.Zero
                    Return
                End If
        End Select
        MyBase.WndProc(msg)
    End Sub

    ''' <summary>
    ''' デフォルトのShift_JISのEncodingを取得します。
    ''' </summary>
    Private Shared Function GetSjisEncoding() As System.Text.Encoding
        Return GetSjisEncoding("■")
    End Function

    Private Shared Function GetSjisEncoding(ByVal replacement As String) As System.Text.Encoding
        If replacement Is Nothing Then Throw New ArgumentNullException("replacement")

        Dim myEncoderFallback As New System.Text.EncoderReplacementFallback(replacement) '■
        Dim myDecoderFallback As New System.Text.DecoderReplacementFallback(replacement)

        ' The replacement fallbacks stop unencodable characters from throwing; they count as the
        ' replacement string's byte length.
        Return Encoding.GetEncoding("shift_jis", myEncoderFallback, myDecoderFallback)
    End Function

    ''' <remarks>shift_JISを使っていることが前提</remarks>
    Private Shared Function IsLeadByte(ByVal charByte As Byte) As Boolean
        Return ((&H81 <= charByte AndAlso charByte <= &H9F) OrElse (&HE0 <= charByte AndAlso charByte <= &HFC))
    End Function

    ''' <summary>
    ''' 第二バイト以降かを判定します。
    ''' </summary>
    ''' <remarks>shift_JISを使っていることが前提</remarks>
    Private Shared Function IsTrailByte(ByVal charByte As Byte) As Boolean
        Return (&H40 <= charByte AndAlso charByte <= &HFC AndAlso charByte <> &H7F)
    End Function

    ''' <summary>
    ''' Leftの親切版(Slice)
    '''           　入力された文字バイト数がlenより大きい場合は、lenバイト数内に丁度収まる部分を返します。
    ''' </summary>
    ''' <param name="str">入力文字列</param>
    ''' <param name="len">取り出されるバイト数</param>
    ''' <returns>入力文字列の先頭から最大でlenバイトの部分文字列</returns>
    ''' <remarks>SJISを前提とします。</remarks>
    Private Shared Function LeftBX(ByVal str As String, ByVal len As Integer) As String
        ' Walks the bytes from the start, stepping over two-byte characters. If a lead byte's
        ' partner would land at or past len, or is not a valid trail byte, the cut falls just
        ' before the lead byte. Example: len 1 with a two-byte first character ends with i = 0,
        ' and ReDim to bound -1 leaves an empty array, so "" is returned.
        If String.IsNullOrEmpty(str) Then
            Return str
        End If

        Select Case len
            Case 0
                Return ""
            Case Is < 0
                Throw New ArgumentException("取り出す文字列のバイト数に誤りがあります。", "len")
        End Select

        Dim enc As System.Text.Encoding = GetSjisEncoding()
        Dim enc_bs() As Byte = enc.GetBytes(str)

        If len >= enc_bs.Length Then
            '元の文字列より大きなバイト数を指定された場合、全体を返す
            Return str
        End If

        Dim i As Integer = 0
        Do While i < len
            If IsLeadByte(enc_bs(i)) Then
                i += 1 '次の文字を取得する。

                If (i >= len) OrElse Not IsTrailByte(enc_bs(i)) Then

                    i -= 1
                    Exit Do
                End If
            End If
            i += 1
        Loop

        ReDim Preserve enc_bs(i - 1) '文字列の末尾を決定し、余分な部分を削除する

        Return enc.GetString(enc_bs)
    End Function

    ''' <summary>
    ''' エディット コントロールに入力できる最大文字バイト数を指定します。
    ''' </summary>
    <Browsable(True), Category("Behavior"), Description("エディット コントロールに入力できる最大文字バイト数を指定します。"), _
     DefaultValue(65535)> _
    Public Overridable Property MaxByteLength() As Integer
        Get
            Return m_MaxByteLength
        End Get
        Set(ByVal value As Integer)
            If m_MaxByteLength = value Then Exit Property

            m_MaxByteLength = value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the designer. The getter reads the base value and the setter discards
    ''' assignments, so MaxByteLength is the limit callers set.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property MaxLength() As Integer
        Get
            Return MyBase.MaxLength
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

End Class
