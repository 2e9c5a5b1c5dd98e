''' <summary>
''' オーナーが読み込んだコンテンツを Type ごとに保持します。
''' </summary>
Public Class UfContentCollection
    Implements IDisposable

    ''' <summary>
    ''' The owner given here is passed to every content that Load creates.
    ''' </summary>
    Private ReadOnly m_Owner As IUfOwner
    Private ReadOnly m_Contents As New Dictionary(Of Type, IUfContent)

    Public Sub New(ByVal owner As IUfOwner)
        m_Owner = owner
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return m_Contents.Count
        End Get
    End Property

    Public ReadOnly Property FirstContent As IUfContent
        Get
            ' FirstContent returns Nothing when the collection is empty.
            Return m_Contents.Values.FirstOrDefault()
        End Get
    End Property

    ''' <summary>
    ''' 読み込み済みならそのコンテンツを、なければ生成してオーナーを設定したものを返します。
    ''' </summary>
    Public Function Load(ByVal tp As Type) As IUfContent
        ' Only one instance is kept for each Type, and a later Load returns it without calling
        ' SetOwner again. tp needs a public parameterless constructor and must implement
        ' IUfContent, or CreateInstance or DirectCast throws.
        Dim content As IUfContent = Nothing
        If Not m_Contents.TryGetValue(tp, content) Then
            content = DirectCast(Activator.CreateInstance(tp), IUfContent)
            content.SetOwner(m_Owner)
            m_Contents.Add(tp, content)
        End If
        Return content
    End Function

    ''' <summary>
    ''' コレクションから取り除き、解放します。
    ''' </summary>
    Public Sub Unload(ByVal tp As Type)
        Dim content As IUfContent = Nothing
        If m_Contents.TryGetValue(tp, content) Then
            ' The entry is removed before OnPreDispose and Dispose run. A Type that is not loaded
            ' is ignored.
            m_Contents.Remove(tp)
            Dim uc As UfContent = TryCast(content, UfContent)
            ' Only UfContent instances get OnPreDispose; other IUfContent types are only disposed.
            If uc IsNot Nothing Then uc.OnPreDispose(EventArgs.Empty)
            content.Dispose()
        End If
    End Sub

    Public Function TryGetValue(ByVal tp As Type, ByRef content As IUfContent) As Boolean
        Return m_Contents.TryGetValue(tp, content)
    End Function

    Public Function GetIsDirties() As Boolean
        ' Any stops at the first dirty content.
        Return m_Contents.Values.Any(Function(c) c.GetIsDirty())
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Unload changes the dictionary, so the loop takes the first key again each time instead
        ' of enumerating the keys.
        While m_Contents.Count > 0
            Unload(m_Contents.Keys.First())
        End While
    End Sub

End Class
