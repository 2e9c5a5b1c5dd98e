' Handles setup, DPI scaling, teardown and re-entry for a list form whose grid shows the shared
' T_TDKD data through the bsTdkd binding source over the shared DvTDKD view. Loading binds the
' grid and opens the first tab. Each time the form is shown, it either applies a result handed
' back by IndividualInputForm or clears row errors on the table. Before disposal it removes the
' bindings and resets the view's filter, so the shared data is left unfiltered. Scaling adjusts
' grid header and row heights, and scales the toolbar buttons and grid columns.
Partial Public Class ListInputForm
    Inherits Controls.UserForm
    Implements ITabSelector

#Region "宣言(Component Designer)"

    Private WithEvents mnuDataRow As System.Windows.Forms.ContextMenuStrip
    Private WithEvents zpDataRowEdit As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents zpDataRowCopy As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents zpDataRow1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents zpDataRowUndo As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents zpDataRow2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents zpDataRowDelete As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuDataRowNew As System.Windows.Forms.ContextMenuStrip
    Private WithEvents zpDataRowNewEdit As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents zpDataRowNew1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents zpDataRowNewPaste As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tbStandard As Libs.Controls.ToolStripEx
    Private WithEvents btnStdBack As System.Windows.Forms.ToolStripButton
    Private WithEvents btnStdEdit As System.Windows.Forms.ToolStripButton
    Private WithEvents btnStdZ00 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents btnStdImportFile As System.Windows.Forms.ToolStripButton
    Private WithEvents btnStdPaste As System.Windows.Forms.ToolStripButton
    Private WithEvents btnStdZ01 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents btnStdMoveFirst As System.Windows.Forms.ToolStripButton
    Private WithEvents btnStdMoveLast As System.Windows.Forms.ToolStripButton
    Private WithEvents btnStdZ02 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents btnStdTest As System.Windows.Forms.ToolStripButton
    Private WithEvents btnStdExportFile As System.Windows.Forms.ToolStripButton
    Private WithEvents btnStdZ90 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents btnStdRegist As System.Windows.Forms.ToolStripButton
    Private WithEvents btnStdUndo As System.Windows.Forms.ToolStripButton
    Private WithEvents btnStdCheck As System.Windows.Forms.ToolStripButton
    Private WithEvents btnStdZ91 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents lblBottomBorder_l As Libs.Controls.BorderLabel
    Private WithEvents pnlConsoleArea As System.Windows.Forms.Panel
    Private WithEvents ctnEscaped As Libs.Controls.BorderContainer
    Private WithEvents lblTitle_l As System.Windows.Forms.Label
    Private WithEvents tlpTabs As System.Windows.Forms.TableLayoutPanel
    Private WithEvents tabRecord As Controls.TabPanel
    Private WithEvents tabFilter As Controls.TabPanel
    Private WithEvents pnlConsole As Libs.UserContents.UfOwnerPanel
    Private WithEvents ctnData As Libs.Controls.BorderContainer
    Private WithEvents dgvData As Controls.DataGridViewPx

#End Region

#Region "宣言(Form)"

    ''' <summary>
    ''' Declared WithEvents so this class can handle its events; Load needs it to be set already,
    ''' because it selects the first tab.
    ''' </summary>
    Private WithEvents m_TabManager As TabPanelManager

#End Region

#Region "[Override] - On*"

    Protected Overrides Sub ScaleControl(ByVal factor As SizeF, ByVal specified As BoundsSpecified)

        ' BoundsSpecified is a flags value, so a bit mask checks whether height is among the
        ' bounds being scaled; only then are the heights adjusted.
        If (specified And BoundsSpecified.Height) = BoundsSpecified.Height Then
            dgvData.ColumnHeadersHeight = Libs.Controls.DpiFunc.FactoredHeight(dgvData.ColumnHeadersHeight, factor)
            ' Row height follows the font rather than the factor: a font height of 16 gives rows
            ' of 23 pixels.
            dgvData.RowTemplate.Height = dgvData.Font.Height + 7
        End If

        MyBase.ScaleControl(factor, specified)

        ' The toolbar buttons and grid columns are scaled after the base call, with the same
        ' factor and bounds.
        Call PjFunc.ScaleToolStripButtons(tbStandard, factor, specified)
        Call PjFunc.ScaleDataGridViewColumns(dgvData, factor, specified)

    End Sub

#End Region

#Region "イベント・ハンドラ(UserForm)"

    Private Sub UserForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        _tdkdTable = PjData.Usr.T_TDKD
        bsTdkd.DataSource = PjData.Usr.DvTDKD
        bsTdkd.Sort = "rowid"
        dgvData.DataSource = bsTdkd
        ' Columns are sized only after the binding source is attached, so the widths can fit the
        ' bound rows.
        Call AutoResizeColumns(True)

        m_TabManager.SelectFirstTab()

    End Sub

    Protected Overrides Sub OnPreDispose(ByVal e As System.EventArgs)

        ' The view is shared through PjData.Usr, so its filter is cleared here rather than left
        ' applied for other code that reads it.
        PjData.Usr.DvTDKD.RowFilter = ""
        ' The grid is detached before the binding source is emptied, so it does not rebind to a
        ' cleared source during teardown.
        dgvData.DataSource = Nothing
        bsTdkd.DataSource = Nothing
        _tdkdTable = Nothing

        MyBase.OnPreDispose(e)

    End Sub

#End Region

#Region "[Override] - On*"

    Public Overrides Sub Showing()

        ' The base call comes first; the branch below then reads PrevContentType and Argument.
        MyBase.Showing()

        If PrevContentType Is GetType(IndividualInputForm) Then
            ' When returning from IndividualInputForm, Argument must be a ResultArgument, or the
            ' cast throws InvalidCastException.
            SetSelectFromUf100(CType(Argument, IndividualInputForm.ResultArgument))
        Else
            ' Any other arrival clears row errors left on the table, so old error marks are not
            ' shown again.
            Libs.DsFunc.ClearErrors(_tdkdTable)
        End If

    End Sub

#End Region

End Class
