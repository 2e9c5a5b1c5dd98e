Imports System.Windows.Forms

''' <summary>
''' Suspends binding and list-changed events until disposed, then restores the position saved at
''' construction.
''' </summary>
Public Class PauseBinding
    Implements IDisposable

    Private m_IsDisposed As Boolean = False
    Private m_BindingSource As BindingSource
    Private m_OriginalPosition As Integer

    Public Sub New(bindingSource_p As BindingSource)
        If bindingSource_p Is Nothing Then
            Throw New ArgumentNullException("bindingSource_p")
        End If

        m_OriginalPosition = bindingSource_p.Position
        m_BindingSource = bindingSource_p
        m_BindingSource.RaiseListChangedEvents = False
        m_BindingSource.SuspendBinding()
    End Sub

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not m_IsDisposed Then
            If disposing Then
                ' Events are re-enabled before ResetBindings so the reset notifies bound controls.
                ' False refreshes values only, not the schema. The reset comes before the position,
                ' so that a position past rows removed meanwhile is not read (Mono throws there).
                m_BindingSource.RaiseListChangedEvents = True
                m_BindingSource.ResumeBinding()
                m_BindingSource.ResetBindings(False)
                m_BindingSource.Position = m_OriginalPosition
            End If
        End If
        m_IsDisposed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

    Public ReadOnly Property OriginalPosition As Integer
        Get
            Return m_OriginalPosition
        End Get
    End Property

End Class
