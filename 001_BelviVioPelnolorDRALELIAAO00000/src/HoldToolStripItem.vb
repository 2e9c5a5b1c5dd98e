' Disables a ToolStripItem for the life of a Using block and puts back its earlier Enabled value
' on Dispose; WinApiFunc.DropUIMessages runs just before the restore.
Imports System.Windows.Forms
Imports BelviVio.Pelnolor.Libs

Public Class HoldToolStripItem
    Implements IDisposable

    Private m_IsDisposed As Boolean = False
    Private m_ToolStripItem As ToolStripItem
    Private m_SavedEnabled As Boolean

    Public Sub New(toolStripItem_p As ToolStripItem)
        If toolStripItem_p Is Nothing Then
            Throw New ArgumentNullException("toolStripItem_p")
        End If

        m_ToolStripItem = toolStripItem_p
        ' The value is saved first, so an item that was already disabled stays disabled
        ' afterwards.
        m_SavedEnabled = m_ToolStripItem.Enabled
        m_ToolStripItem.Enabled = False
    End Sub

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not m_IsDisposed Then
            If disposing Then
                WinApiFunc.DropUIMessages()
                m_ToolStripItem.Enabled = m_SavedEnabled
            End If
        End If
        m_IsDisposed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
End Class
