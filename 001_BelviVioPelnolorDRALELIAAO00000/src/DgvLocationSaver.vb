' Saves a DataGridView's current cell and first visible row and column when constructed, and
' restores them on Dispose, so a Using block around a reload keeps the user's place. Saved indices
' are clamped to the grid's size at restore time.
Imports System.Windows.Forms

Public Class DgvLocationSaver
    Implements IDisposable

    Private m_IsDisposed As Boolean
    Private m_Dgv As DataGridView
    Private m_CurrentCellAddress As Point
    Private m_FirstDisplayedScrollingRowIndex As Integer
    Private m_FirstDisplayedScrollingColumnIndex As Integer

    ''' <summary>
    ''' If escapeDgvEditMode is True, a pending cell edit is committed before the position is
    ''' recorded.
    ''' </summary>
    Public Sub New(dgv As DataGridView, escapeDgvEditMode As Boolean)
        m_Dgv = dgv
        If escapeDgvEditMode Then
            dgv.EndEdit()
        End If
        m_CurrentCellAddress = dgv.CurrentCellAddress
        m_FirstDisplayedScrollingRowIndex = dgv.FirstDisplayedScrollingRowIndex
        m_FirstDisplayedScrollingColumnIndex = dgv.FirstDisplayedScrollingColumnIndex
    End Sub

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not m_IsDisposed Then
            If disposing Then
                ' 新規行だけの時も (Mono は新規行に入ると行を加えるため) そのままにする
                If m_Dgv.RowCount = 0 OrElse m_Dgv.NewRowIndex = 0 Then
                    Return
                End If

                If m_Dgv.ColumnCount = 0 Then
                    Return
                End If

                ' Clamps to 0 through count-1; a saved row 50 in a 10-row grid scrolls to row 9.
                m_Dgv.FirstDisplayedScrollingRowIndex =
                    Math.Max(Math.Min(m_FirstDisplayedScrollingRowIndex, m_Dgv.RowCount - 1), 0)

                m_Dgv.FirstDisplayedScrollingColumnIndex =
                    Math.Max(Math.Min(m_FirstDisplayedScrollingColumnIndex, m_Dgv.ColumnCount - 1), 0)

                ' The row is capped at RowCount - 2, which keeps the last row from becoming
                ' current; with 10 rows, a saved row 12 becomes row 8. The indexer takes the
                ' column first, then the row.
                m_Dgv.CurrentCell =
                    m_Dgv(Math.Max(Math.Min(m_CurrentCellAddress.X, m_Dgv.ColumnCount - 1), 0),
                          Math.Max(Math.Min(m_CurrentCellAddress.Y, m_Dgv.RowCount - 2), 0))
            End If
        End If
        m_IsDisposed = True
    End Sub


    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(disposing As Boolean) に記述します。
        Dispose(True)
    End Sub

End Class
