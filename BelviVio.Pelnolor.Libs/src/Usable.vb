''' <summary>
''' 開始処理と終了処理の組を表します。<see cref="InlineUsable"/> で Using ブロックに適用します。
''' </summary>
Public Class Usable
    Implements IUsable

    ''' <summary>
    ''' Either action may be Nothing, and InlineUsable skips a missing one.
    ''' </summary>
    Private ReadOnly m_InitializeAction As System.Action
    Private ReadOnly m_DisposeAction As System.Action

    ''' <param name="initializeAction">開始処理（Nothing 可）</param>
    ''' <param name="disposeAction">終了処理（Nothing 可）</param>
    Public Sub New(ByVal initializeAction As System.Action, ByVal disposeAction As System.Action)
        m_InitializeAction = initializeAction
        m_DisposeAction = disposeAction
    End Sub

    ''' <summary>
    ''' Returns the stored delegate unchanged; InlineUsable reads it once in its constructor and
    ''' reads DiaposeAction once at its first Dispose.
    ''' </summary>
    Public ReadOnly Property InitializeAction() As System.Action Implements IUsable.InitializeAction
        Get
            Return m_InitializeAction
        End Get
    End Property

    Public ReadOnly Property DiaposeAction() As System.Action Implements IUsable.DiaposeAction
        Get
            Return m_DisposeAction
        End Get
    End Property
End Class

''' <summary>
''' 開始処理の結果を終了処理に引き渡す、開始処理と終了処理の組を表します。
''' </summary>
''' <typeparam name="T">開始処理から終了処理へ渡す値の型</typeparam>
Public Class Usable(Of T)
    Implements IUsable

    Private ReadOnly m_InitializeFunc As System.Func(Of T)
    Private ReadOnly m_DisposeAction As System.Action(Of T)
    ''' <summary>Nested uses each get back the value their own start produced.</summary>
    Private ReadOnly m_Values As New Stack(Of T)

    Public Sub New(ByVal initializeFunc As System.Func(Of T), ByVal disposeAction As System.Action(Of T))
        m_InitializeFunc = initializeFunc
        m_DisposeAction = disposeAction
    End Sub

    ''' <summary>
    ''' Each read builds a new delegate that calls initializeFunc and pushes the result, so a value
    ''' is produced for each use, not for each instance.
    ''' </summary>
    Public ReadOnly Property InitializeAction() As System.Action Implements IUsable.InitializeAction
        Get
            Return Sub() m_Values.Push(m_InitializeFunc())
        End Get
    End Property

    Public ReadOnly Property DiaposeAction() As System.Action Implements IUsable.DiaposeAction
        Get
            ' Pops the most recent value, so uses of one instance must end in the reverse order of
            ' their starts, as nested Using blocks do; ending when nothing was pushed makes Pop
            ' throw.
            Return Sub() m_DisposeAction(m_Values.Pop())
        End Get
    End Property
End Class
