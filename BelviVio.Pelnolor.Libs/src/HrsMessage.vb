' Keeps one message per hierarchy level in an array and shows the highest non-empty one on a
' PelnolorMessageBar. SetMessage stores an item, clears the slots above Static or Active, then
' picks what to show; ClearMessage and SetExceptionMessage both route through SetMessage, and
' ClearMessages resets every slot at once. HMessageItem is the info-and-text pair kept in each
' slot.
Imports System.ComponentModel
Imports BelviVio.Pelnolor.Libs.Controls

''' <summary>メッセージバーのコントローラクラスです。
''' </summary>
Public Class HMessageBarController
    Implements IHMessageController

    ''' <summary>メッセージと情報を格納する配列。
    ''' </summary>
    Private m_Messages() As HMessageItem

    ''' <summary>対応するメッセージバー。</summary>
    Private m_CtlMsgBar As Controls.PelnolorMessageBar
    ''' <summary>コンストラクタ </summary>
    Public Sub New(ByVal ctlMsgBar_p As Controls.PelnolorMessageBar)
        If ctlMsgBar_p Is Nothing Then Throw New ArgumentNullException(NameOf(ctlMsgBar_p))
        ' Upper bound HMessage.Interrupt (4) gives slots 0 to 4, indexed directly by the hierarchy
        ' value; SetMessage never writes slot 0.
        ReDim m_Messages(HMessage.Interrupt)
        For i As Integer = 0 To m_Messages.Length - 1
            m_Messages(i) = HMessageItem.Empty
        Next
        m_CtlMsgBar = ctlMsgBar_p
    End Sub

    ''' <summary>m_Messages 配列より現在のメッセージ情報を取得します。</summary>
    Private Function GetCurrentMessageItem() As HMessageItem
        ' Scanning from the top index down lets a higher level hide lower ones: Static "Ready"
        ' plus Active "Bad input" shows "Bad input". Items with an Info but empty text are
        ' skipped.
        For i As Integer = m_Messages.Length - 1 To 0 Step -1
            If Not String.IsNullOrEmpty(m_Messages(i).Message) Then Return m_Messages(i)
        Next
        Return m_Messages(0) 'Message が設定されていなくても、エラービットは持っている可能性がある。
    End Function

    ''' <summary>全てのメッセージを無効にします。</summary>
    Public Sub ClearMessages() Implements IHMessageController.ClearMessages
        For i As Integer = 0 To m_Messages.Length - 1
            m_Messages(i) = HMessageItem.Empty
        Next
        m_CtlMsgBar.SetMessage(HMessageInfo.None, "")
    End Sub

    ''' <summary>指定した階層のメッセージを無効にします。</summary>
    Public Sub ClearMessage(ByVal hierarchy As HMessage) Implements IHMessageController.ClearMessage
        ' Going through SetMessage means clearing Static or Active also empties every level above
        ' it, and the bar falls back to the next lower non-empty message.
        SetMessage(hierarchy, HMessageInfo.None, "")
    End Sub

    ''' <summary>メッセージを設定します。指定した階層より上位のメッセージは無効化されます。</summary>
    ''' <param name="hierarchy">メッセージの階層。</param>
    ''' <param name="info">メッセージの情報。</param>
    ''' <param name="msg">メッセージ文字列。</param>
    Public Sub SetMessage(ByVal hierarchy As HMessage, ByVal info As HMessageInfo, ByVal msg As String) _
    Implements IHMessageController.SetMessage
        ' Accepts 1 to 4; the value 3 passes but matches no Case below, so nothing above it is
        ' cleared.
        If hierarchy <= 0 OrElse hierarchy > HMessage.Interrupt Then
            Throw New ArgumentOutOfRangeException("階層が範囲外です")
        End If
        m_Messages(hierarchy) = New HMessageItem(info, msg)

        '指定した階層より上位の情報を無効化します。
        Select Case hierarchy
            ' Every slot above the given hierarchy is cleared, so setting Static also drops
            ' any Active message.
            Case HMessage.Static, HMessage.Active
                For i As Integer = CInt(hierarchy) + 1 To HMessage.Interrupt
                    m_Messages(i) = HMessageItem.Empty
                Next
            Case HMessage.Interrupt
                'Nop
        End Select

        Dim msgItem As HMessageItem = GetCurrentMessageItem()

        m_CtlMsgBar.SetMessage(msgItem.Info, msgItem.Message)
        ' Only Interrupt messages make the bar call Update right away, matching the enum note that
        ' processing messages are redrawn at once.
        If hierarchy = HMessage.Interrupt Then
            m_CtlMsgBar.Update()
        End If
    End Sub

    ''' <summary>例外をメッセージとして設定します。指定した階層より上位のメッセージは無効化されます。</summary>
    ''' <param name="hierarchy">メッセージの階層。</param>
    Public Sub SetExceptionMessage(ByVal hierarchy As HMessage, ByVal ex As Exception) _
    Implements IHMessageController.SetExceptionMessage
        SetMessage(hierarchy, HMessageInfo.Error, GetExceptionMessage(ex))
    End Sub

    Private Shared Function GetExceptionMessage(ByVal ex As Exception) As String
        'AggregateException と TargetInvocationException は内部の Exception を拾う。
        Dim prefix As String = ""
        ' Unwraps one level only and compares exact types, so a subclass of AggregateException or
        ' a doubly wrapped exception shows the outer message. Example: a TargetInvocationException
        ' wrapping an exception with message "x" gives "(▼)x". ex must not be Nothing.
        If ShouldInnerException(ex) Then
            prefix = "(▼)"
            ex = ex.InnerException
        End If
        Return prefix & ex.Message
    End Function
    Private Shared Function ShouldInnerException(ByVal ex As Exception) As Boolean

        Dim t As Type = ex.GetType

        'AggregateException は多岐にわたる。
        Return (t = GetType(AggregateException) OrElse t = GetType(System.Reflection.TargetInvocationException)) _
        AndAlso ex.InnerException IsNot Nothing

    End Function

    <Browsable(False)>
    <[ReadOnly](True)>
    Public ReadOnly Property MsgBar() As PelnolorMessageBar
        Get
            Return m_CtlMsgBar
        End Get
    End Property

End Class

''' <summary>メッセージの情報を格納するクラス。</summary>
Public Class HMessageItem
    ''' <summary>メッセージに付随する情報。</summary>
    Private m_Info As HMessageInfo
    ''' <summary>メッセージ。</summary>
    Private m_Message As String
    ''' <summary>空のメッセージ</summary>
    Public Shared ReadOnly Empty As New HMessageItem
    ''' <summary>初期値を設定するコンストラクタ。</summary>
    Public Sub New()
        m_Info = HMessageInfo.None
        m_Message = ""
    End Sub
    ''' <summary>初期値を設定するコンストラクタ。</summary>
    Public Sub New(ByVal info_p As HMessageInfo, ByVal message_p As String)
        m_Info = info_p
        ' A Nothing message is stored as an empty string, so Message never returns Nothing; fields
        ' are set only in constructors, which lets one Empty instance fill many slots.
        m_Message = If(message_p, "")
    End Sub
    ''' <summary>メッセージに付随する情報を取得します。</summary>
    Public ReadOnly Property Info() As HMessageInfo
        Get
            Return m_Info
        End Get
    End Property
    ''' <summary>メッセージを取得します。</summary>
    Public ReadOnly Property Message() As String
        Get
            Return m_Message
        End Get
    End Property
End Class
