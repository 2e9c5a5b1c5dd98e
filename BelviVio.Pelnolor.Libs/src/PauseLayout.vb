' Suspends layout on a control from construction until Dispose, so that a Using block can group
' many changes into one layout pass. The constructor calls SuspendLayout. Dispose calls
' ResumeLayout with the stored flag, so pending layout runs at once only when performLayout was
' True.
Imports System.Diagnostics.CodeAnalysis
Imports System.Windows.Forms

''' <summary>
''' コントロールに対するレイアウト処理を一時に停止するためのクラスを表します。
''' </summary>
Public Class PauseLayout
    Implements IDisposable

    ''' <summary>
    ''' レイアウト処理対象のコントロールを表します。
    ''' </summary>
    Dim m_Control As Control

    ''' <summary>
    ''' レイアウト処理実行します。
    ''' </summary>
    Dim m_PerformLayout As Boolean

    ''' <summary>
    ''' 既にリソースは解放されているかどうかを表す値です。
    ''' </summary>
    Dim m_IsDisposed As Boolean = False

    ''' <summary>
    ''' 指定されたコントロールに対するレイアウト処理を一時停止します。
    ''' </summary>
    ''' <param name="ctl">レイアウト処理を一時停止するコントロール。</param>
    Public Sub New(ByVal ctl As Control, Optional ByVal performLayout As Boolean = False)
        ' The check comes before SuspendLayout, so a failed construction leaves nothing suspended.
        If ctl Is Nothing Then
            Throw New ArgumentNullException("ctl")
        End If

        Me.m_Control = ctl
        Me.m_PerformLayout = performLayout

        Me.m_Control.SuspendLayout()
    End Sub

    ''' <summary>
    ''' レイアウト処理対象とコントロールに対するレイアウト処理を終了します。
    ''' </summary>
    ''' <param name="disposing">マネージーリソースも解放されることを示す値。</param>
    <SuppressMessage("Microsoft.Design", "CA1063:ImplementIDisposableCorrectly")> _
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' A repeated Dispose does nothing, so ResumeLayout is called at most once for the single
        ' SuspendLayout.
        If Not Me.m_IsDisposed Then

            If disposing Then
                Me.m_Control.ResumeLayout(Me.m_PerformLayout)
                Me.m_Control = Nothing
            End If

            Me.m_IsDisposed = True
        End If
    End Sub

    ''' <summary>
    ''' レイアウト処理対象とコントロールに対するレイアウト処理を終了します。
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
    End Sub

End Class
