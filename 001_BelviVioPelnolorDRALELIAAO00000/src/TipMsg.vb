''' <summary>
''' ステータスメッセージの色付け関連のサプリメントクラス
''' </summary>
Public NotInheritable Class TipMsg


    ''' <summary>
    ''' Status message 先頭に付与する不可視文字
    ''' </summary>
    Private Const CHAR_TMFLG As Char = ChrW(&H200B)

    ''' <summary>
    ''' The private constructor keeps the class from being created; it offers only shared members.
    ''' </summary>
    Private Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Counts only the leading markers, and null counts as zero. For example, marker, marker, "A",
    ''' marker gives 2.
    ''' </summary>
    Friend Shared Function CountTmFlg(msg As String) As Integer
        If (msg Is Nothing) Then Return 0
        Return msg.TakeWhile(Function(c As Char) c = CHAR_TMFLG).Count
    End Function
    ''' <summary>
    ''' Strips every leading marker so that a converted message never stacks markers; null or empty
    ''' input comes back unchanged.
    ''' </summary>
    Private Shared Function DelimTmFlg(msg As String) As String
        If (String.IsNullOrEmpty(msg)) Then Return msg
        If (msg.Chars(0) <> CHAR_TMFLG) Then Return msg
        Return New String(msg.SkipWhile(Function(c As Char) c = CHAR_TMFLG).ToArray())
    End Function
    ''' <summary>
    ''' Any non-empty text without markers counts as an error. Text with three or more markers
    ''' counts as none of error, warning or information.
    ''' </summary>
    Public Shared Function IsErrorMessage(msg As String) As Boolean
        If (String.IsNullOrEmpty(msg)) Then Return False
        If (CountTmFlg(msg) <> 0) Then Return False
        Return True
    End Function
    Public Shared Function IsWarningMessage(msg As String) As Boolean
        Return CountTmFlg(msg) = 1
    End Function
    Public Shared Function IsInformationMessage(msg As String) As Boolean
        Return CountTmFlg(msg) = 2
    End Function
    Public Shared Function ToWarningMessage(msg As String) As String
        Dim tmFlg = String.Format("{0}", CHAR_TMFLG)
        ' Null becomes a bare marker, which is an empty warning.
        If (msg Is Nothing) Then Return tmFlg
        ' A message that already has one marker is returned unchanged. Otherwise any markers are
        ' replaced by exactly one, so an information message becomes a warning.
        If (IsWarningMessage(msg)) Then Return msg
        Return tmFlg & DelimTmFlg(msg)
    End Function
    Public Shared Function ToInformationMessage(msg As String) As String
        ' Same scheme with two markers. A warning passed in loses its single marker and gains two.
        Dim tmFlg = New String(CHAR_TMFLG, 2)
        If (msg Is Nothing) Then Return tmFlg
        If (IsInformationMessage(msg)) Then Return msg
        Return tmFlg & DelimTmFlg(msg)
    End Function
    Public Shared Function GetHMessageInfoFromMessage(msg As String) As Libs.HMessageInfo
        If (String.IsNullOrEmpty(msg)) Then Return Libs.HMessageInfo.None
        ' Zero markers, and also three or more, fall through to Exclamation.
        Select Case TipMsg.CountTmFlg(msg)
            Case 1 : Return Libs.HMessageInfo.Warning
            Case 2 : Return Libs.HMessageInfo.Information
            Case Else : Return Libs.HMessageInfo.Exclamation
        End Select
    End Function
End Class
