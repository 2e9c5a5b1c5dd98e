Imports System.ComponentModel

''' <summary>
''' UfOwnerPanel に表示するコンテンツ (画面) の基本クラスです。
''' </summary>
<ToolboxItem(False)>
Public Class UfContent
    Inherits UserControl
    Implements IUfContent

#Region "フィールド"
    ''' <summary>
    ''' m_Owner is Nothing until SetOwner is called, and then Owner and PrevContentType return
    ''' Nothing.
    ''' </summary>
    Private m_Owner As IUfOwner
    Private m_ContentName As String = ""
    Private m_Argument As Object
    ''' <summary>
    ''' Each content has its own key table, which ProcessCmdKey checks before the base handling.
    ''' </summary>
    Private ReadOnly m_ShortcutKeys As New UfShortcutKeyCollection()
#End Region

#Region "IUfContent"

    Public Sub SetOwner(owner As IUfOwner) Implements IUfContent.SetOwner
        m_Owner = owner
    End Sub

    ''' <summary>
    ''' Showing, Shown and Closing are empty hooks for derived contents to override.
    ''' </summary>
    Public Overridable Sub Showing() Implements IUfContent.Showing
    End Sub

    Public Overridable Sub Shown() Implements IUfContent.Shown
    End Sub

    Public Overridable Sub Closing() Implements IUfContent.Closing
    End Sub

    ''' <summary>
    ''' By default a content never reports unsaved changes, so it never blocks GetIsDirties in the
    ''' collection.
    ''' </summary>
    Public Overridable Function GetIsDirty() As Boolean Implements IUfContent.GetIsDirty
        Return False
    End Function

    ''' <summary>
    ''' By default the result is CloseQueryState.None.
    ''' </summary>
    Public Overridable Function QueryCloseDirty() As CloseQueryState Implements IUfContent.QueryCloseDirty
        Return CloseQueryState.None
    End Function

    <Browsable(False)>
    Public ReadOnly Property Control As Control Implements IUfContent.Control
        Get
            ' The content returns itself, so an owner can host it as an ordinary control.
            Return Me
        End Get
    End Property

    <Category("Custom")>
    <Description("コンテンツの名前を示します。")>
    Public Property ContentName As String Implements IUfContent.ContentName
        Get
            Return m_ContentName
        End Get
        Set(value As String)
            m_ContentName = value
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Argument As Object Implements IUfContent.Argument
        Get
            Return m_Argument
        End Get
        Set(value As Object)
            m_Argument = value
        End Set
    End Property

    ''' <summary>
    ''' オーナーが直前に表示していたコンテンツの Type を返します。
    ''' </summary>
    <Browsable(False)>
    Public ReadOnly Property PrevContentType As Type Implements IUfContent.PrevContentType
        Get
            ' The value comes from the owner; without an owner it is Nothing.
            Return If(m_Owner IsNot Nothing, m_Owner.PrevContentType, Nothing)
        End Get
    End Property

#End Region

#Region "プロパティ"

    <Browsable(False)>
    Public ReadOnly Property Owner As IUfOwner
        Get
            Return m_Owner
        End Get
    End Property

    ''' <summary>
    ''' このコンテンツ内にフォーカスがあるときに有効なショートカットキーです。
    ''' </summary>
    <Browsable(False)>
    Public ReadOnly Property ShortcutKeys As UfShortcutKeyCollection
        Get
            Return m_ShortcutKeys
        End Get
    End Property

#End Region

#Region "オーバーライド可能"

    ''' <summary>
    ''' オーナーのコレクションから解放される直前に呼び出されます。
    ''' </summary>
    Protected Friend Overridable Sub OnPreDispose(ByVal e As EventArgs)
    End Sub

    ' 登録されたキーなら、そのアイテムを実行する
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        ' keyData includes modifier keys, so an entry must be registered with the exact
        ' combination, for example Keys.Control Or Keys.S.
        Dim item As IUfShortcutItem = Nothing
        If m_ShortcutKeys.TryGetValue(keyData, item) Then
            ' A disabled item is not run, but its key can still be consumed when GetIsHandled
            ' returns True.
            If item.Enabled Then item.PerformClick()
            ' When the item reports the key as not handled, base processing continues, so the key
            ' still reaches the parent and the form.
            If item.GetIsHandled() Then Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

#End Region

End Class
