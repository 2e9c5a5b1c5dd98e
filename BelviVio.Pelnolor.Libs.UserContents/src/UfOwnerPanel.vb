' A Panel that keeps a collection of loaded contents and shows at most one of them, the current
' content, as its docked child control. ShowContent and CloseCurrentContent first ask a dirty
' current content whether it may close, then hide the current control, optionally unload it from
' the collection, and record its type as the previous content type. ShowContent then loads the
' requested type, docks its control into the panel, and moves focus to it on request. Each
' content's Showing, Shown and Closing calls are paired with the matching panel events. If focus
' is lost by closing, it goes to the form's next control.
Imports System.ComponentModel
Imports System.Drawing

<ToolboxBitmap(GetType(Panel))>
Public Class UfOwnerPanel
    Inherits Panel
    Implements IUfOwner

#Region "フィールド"
    ''' <summary>
    ''' Applied to each content's Dock as it is shown; changing ContentDock re-docks only the
    ''' current content.
    ''' </summary>
    Private m_ContentDock As DockStyle = DockStyle.Fill

    ' オーナーが管理するコンテンツのコレクション
    Private m_Contents As New UfContentCollection(Me)

    ' オーナーが保持する＜唯一の＞現在選択中のコンテンツ
    Private m_CurrentContent As IUfContent

    ''' <summary>
    ''' Set only when the current content is closed through CloseCurrentContent_In; unloading a
    ''' non-current content leaves it unchanged, and UnloadAllContents resets it.
    ''' </summary>
    Private m_PrevContentType As Type = Nothing
#End Region

#Region "イベント"
    <Category("Custom")> _
    <Description("コンテンツが表示されるときに発生します")> _
    Public Event ContentShowing As EventHandler(Of ContentEventArgs)

    <Category("Custom")> _
    <Description("コンテンツが表示された後に発生します")> _
    Public Event ContentShown As EventHandler(Of ContentEventArgs)

    <Category("Custom")> _
    <Description("コンテンツが閉じられる(非表示・解放両方)ときに発生します")> _
    Public Event ContentClosing As EventHandler(Of ContentEventArgs)
#End Region

#Region "オーナーによる操作"
    ' @Override
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block lets the base Panel dispose even if unloading a content throws.
        Try
            ' Because m_Contents is set to Nothing afterwards, a second Dispose call skips the
            ' unload.
            If disposing AndAlso m_Contents IsNot Nothing Then
                ' 自分自身で保持しているコンテンツを全て解放する
                UnloadAllContents()

                ' 自分自身が管理するコンテンツのコレクションも破棄
                m_Contents.Dispose()
                m_Contents = Nothing
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Public Sub UnloadAllContents()
        ' The loop ends only as each CloseContent_In call with unload True takes a content out of
        ' m_Contents. Dirty contents are not queried here, so unsaved data is not asked about.
        While m_Contents.Count > 0
            Dim content As IUfContent = m_Contents.FirstContent
            CloseContent_In(content, True)
        End While

        ' CloseContent_In does not clear the current reference, so it is reset here after every
        ' content is closed.
        m_CurrentContent = Nothing
        m_PrevContentType = Nothing
    End Sub

    Private Sub CloseContent_In(ByVal content As IUfContent, ByVal unload As Boolean)
        If content IsNot Nothing Then
            ' The event is raised before the content's own Closing and before its control is
            ' hidden.
            OnContentClosing(New ContentEventArgs(content))
            content.Closing()

            Dim ctrl As Control = content.Control
            ctrl.Visible = False

            ' 解放するなら、自分自身が管理するコレクションからもアンロード
            If unload Then
                ' The control's runtime type is the key, the same kind of Type that ShowContent
                ' passes to Load and UnloadContentFromType passes to TryGetValue.
                m_Contents.Unload(ctrl.GetType)
            End If
        End If
    End Sub

    Private Sub CloseCurrentContent_In(ByVal unload As Boolean)
        If m_CurrentContent IsNot Nothing Then
            ' The type is taken before closing so that PrevContentType names the closed content
            ' even when it is unloaded.
            Dim tp As Type = m_CurrentContent.Control.GetType
            CloseContent_In(m_CurrentContent, unload)
            m_CurrentContent = Nothing
            m_PrevContentType = tp
        End If
    End Sub

    ''' <param name="tp">表示するコンテンツの型</param>
    ''' <param name="setFocus">表示後にフォーカスを設定するか</param>
    ''' <param name="unloadCurrent">事前に現在のコンテンツを閉じる時に解放するか</param>
    ''' <param name="argument">コンテンツに設定する引数</param>
    Public Function ShowContent(ByVal tp As Type, ByVal setFocus As Boolean, ByVal unloadCurrent As Boolean, ByVal argument As Object) As Boolean Implements IUfOwner.ShowContent
        ' 現在のコンテンツが存在し、未保存な点がある場合は規定の動作をさせるため、
        ' クエリーを行う
        Dim hasFocus As Boolean = False
        ' The Cancel bit is tested as a flag. If QueryCloseDirty returns Cancel (1), then 1 And 1
        ' = 1, and the method returns False with nothing changed. A result of None (0) lets the
        ' dirty content be closed.
        If m_CurrentContent IsNot Nothing AndAlso m_CurrentContent.GetIsDirty() Then
            Dim queryResult As CloseQueryState = QueryCloseDirtyCurrentContent()
            If (queryResult And CloseQueryState.Cancel) = CloseQueryState.Cancel Then
                Return False
            End If
        End If

        Dim newContent As IUfContent
        Dim newCtrl As Control

        Using cur As New CurrentCursor
            Using pause As New PauseRedraw(Me, True)
                ' Focus is sampled before the old control is hidden, because hiding it takes focus
                ' away.
                hasFocus = Me.ContentHasFocus(m_CurrentContent)

                ' 今選択されているコンテンツを閉じる
                CloseCurrentContent_In(unloadCurrent)

                ' 目的のコンテンツを準備
                newContent = m_Contents.Load(tp)
                ' The argument is set before Showing is called, so the content can read it there.
                newContent.Argument = argument

                newCtrl = newContent.Control

                ' 今選択されているコンテンツを更新
                m_CurrentContent = newContent

                ' 目的のコンテンツ(コントロール)を表示
                newCtrl.Parent = Me
                ' The control becomes visible and is brought in front of any hidden loaded
                ' siblings before it is docked.
                newCtrl.Visible = True
                With newCtrl
                    .BringToFront()

                    .Dock = m_ContentDock
                End With

                ' Showing and ContentShowing run inside the Using blocks; Shown runs only after
                ' focus has been settled.
                newContent.Showing()

                Me.OnContentShowing(New ContentEventArgs(newContent))
            End Using
        End Using

        Dim hasFocusAfterShow As Boolean = False

        ' 必要なら、目的のコンテンツ(コントロール)にフォーカスを設定
        If setFocus Then
            newCtrl.Focus()
            ' With newCtrl as the start and nested True, SelectNextControl picks the first tab
            ' stop inside the content without wrapping. Its result records whether the new content
            ' took focus.
            hasFocusAfterShow = newCtrl.SelectNextControl(newCtrl, True, True, True, False)
        End If

        ' 表示前にフォーカスを持っていて、
        ' ＝＞閉じてアクティブなコントロールがなくなってしまった
        ' ＝＞表示をしても、フォーカスを持つコントロールが指定されなかった
        ' 場合、フォーカスを親に持っていき、親の次のタブインデックスを持つコントロールに
        ' フォーカスを持たせる(閉じる前にフォーカスを持っていた場所周辺に持たせる)
        If hasFocus AndAlso Not hasFocusAfterShow Then
            ' Focus sat in the old content, but the new one took none, either because setFocus was
            ' False or because it has no tab stop. So focus moves to the control after this panel
            ' in the form's tab order, wrapping around.
            Me.Focus()
            Me.FindForm().SelectNextControl(Me, True, True, True, True)
        End If

        ' コンテンツに表示完了通知
        newContent.Shown()

        Me.OnContentShown(New ContentEventArgs(newContent))

        ' True means the content was shown; the only False result is the Cancel case above.
        Return True
    End Function

    ''' <returns>コンテンツを閉じる処理に成功したか</returns>
    Public Function CloseCurrentContent(ByVal unload As Boolean) As Boolean Implements IUfOwner.CloseCurrentContent
        Dim hasFocus As Boolean = False
        ' Same dirty-content guard as ShowContent: a Cancel result aborts the close without
        ' changes.
        If m_CurrentContent IsNot Nothing AndAlso m_CurrentContent.GetIsDirty() Then
            '現在のコンテンツが存在し、未保存な点がある場合は規定の動作をとり、処理を中断
            Dim queryResult As CloseQueryState = QueryCloseDirtyCurrentContent()
            If (queryResult And CloseQueryState.Cancel) = CloseQueryState.Cancel Then
                Return False
            End If
        End If

        Using cur As New CurrentCursor
            Using pause As New PauseRedraw(Me, True)
                'フォーカス情報
                hasFocus = Me.ContentHasFocus(m_CurrentContent)
                '現在のコンテンツをクローズ処理
                CloseCurrentContent_In(unload)
            End Using
        End Using

        ' クローズ前にフォーカスを持っていて、
        ' ＝＞閉じて管理下にコントロールがなくなってしまった場合
        ' フォーカスを親に持っていき、親の次のタブインデックスを持つコントロールに
        ' フォーカスを持たせる(閉じる前にフォーカスを持っていた場所周辺に持たせる)
        If hasFocus Then
            ' With no content left to hold focus, any focus held before the close is handed to the
            ' next control after the panel on the form.
            Me.Focus()
            Me.FindForm().SelectNextControl(Me, True, True, True, True)
        End If

        ' True is also returned when there was no current content to close.
        Return True

    End Function

    ' 指定の型から、目的のコンテンツをアンロードする
    ' その際、閉じメソッドも実行される
    Public Function UnloadContentFromType(tp As Type) As Boolean Implements IUfOwner.UnloadContentFromType
        Dim content As IUfContent = Nothing
        ' An unknown type returns False. No dirty query is made on this path, so unloading does
        ' not ask about unsaved data.
        If Not m_Contents.TryGetValue(tp, content) Then
            Return False
        End If

        ' The current content goes through CloseCurrentContent_In so that the current reference is
        ' cleared and PrevContentType is set; any other content is only closed and unloaded.
        If content Is m_CurrentContent Then
            CloseCurrentContent_In(True)
        Else
            CloseContent_In(content, True)
        End If

        Return True
    End Function

    ''' <summary>
    ''' オーナーが管理する全てのコンテンツから、いずれかのコンテンツで更新中のデータがあるかを示します
    ''' </summary>
    ''' <returns>更新中データがある場合 True、いずれにもない場合 False</returns>
    Public Function GetIsDirties() As Boolean Implements IUfOwner.GetIsDirties
        ' Defers to the collection, which covers every loaded content, not just the visible one.
        Return m_Contents.GetIsDirties
    End Function

    ''' <summary>
    ''' コンテンツで更新中のデータがある場合の動作を問い合わせます
    ''' </summary>
    ''' <returns>
    ''' コンテンツから返された動作スタイル。
    ''' 選択中のアイテムがない場合は、CloseQueryState.None が返されます。
    ''' </returns>
    Public Function QueryCloseDirtyCurrentContent() As CloseQueryState Implements IUfOwner.QueryCloseDirtyCurrentContent
        ' 現在選択中のコンテンツに対し問い合わせを行う
        If m_CurrentContent Is Nothing Then
            ' With no current content there is nothing to ask, so None carries no Cancel bit and
            ' never blocks a caller.
            Return CloseQueryState.None
        End If

        Return m_CurrentContent.QueryCloseDirty()
    End Function

#End Region
#Region "オーバーライド可能"

    Protected Overridable Sub OnContentShowing(ByVal e As ContentEventArgs)
        RaiseEvent ContentShowing(Me, e)
    End Sub

    Protected Overridable Sub OnContentShown(ByVal e As ContentEventArgs)
        RaiseEvent ContentShown(Me, e)
    End Sub

    Protected Overridable Sub OnContentClosing(ByVal e As ContentEventArgs)
        RaiseEvent ContentClosing(Me, e)
    End Sub
#End Region

#Region "内部処理"

    Private Function ContentHasFocus(ByVal content As IUfContent) As Boolean
        If content Is Nothing Then
            Return False
        End If

        Return content.Control.ContainsFocus
    End Function

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' 現在、マネージドコンテナに対し表示されているコンテンツ UserControl を取得します。
    ''' </summary>
    <Browsable(False)>
    <[ReadOnly](True)>
    Public ReadOnly Property CurrentContent As IUfContent
        <DebuggerHidden()>
        Get
            Return m_CurrentContent
        End Get
    End Property

    ''' <summary>
    ''' 直前に表示されていたコンテンツの Type を取得します。過去に表示されていない場合、
    ''' Nothing が返されます。
    ''' </summary>
    ''' <value>Type</value>
    <Browsable(False),
    [ReadOnly](True)>
    Public ReadOnly Property PrevContentType As Type Implements IUfOwner.PrevContentType
        <DebuggerHidden()>
        Get
            Return m_PrevContentType
        End Get
    End Property

    <Browsable(True),
    Category("配置"),
    Description("コンテンツを配置するときの境界線を示します。"),
    DefaultValue(GetType(DockStyle), "Fill")>
    Public Property ContentDock() As DockStyle
        <DebuggerHidden()>
        Get
            Return m_ContentDock
        End Get
        Set(value As DockStyle)
            ' An unchanged value returns early and skips re-docking the current control.
            If m_ContentDock = value Then
                Return
            End If

            m_ContentDock = value

            If m_CurrentContent IsNot Nothing Then
                m_CurrentContent.Control.Dock = m_ContentDock
            End If
        End Set
    End Property

#End Region


End Class

#Region "定義"

Public Class ContentEventArgs
    Inherits EventArgs

    Private m_Content As IUfContent

    Public Sub New(ByVal content_p As IUfContent)
        m_Content = content_p
    End Sub

    Public ReadOnly Property Content() As IUfContent
        <DebuggerHidden()>
        Get
            Return m_Content
        End Get
    End Property

End Class

''' <summary>
''' Flags lets callers test Cancel with a bit mask, as ShowContent and CloseCurrentContent do.
''' </summary>
<Flags()>
Public Enum CloseQueryState
    None = &H0
    Cancel = &H1
End Enum

#End Region
