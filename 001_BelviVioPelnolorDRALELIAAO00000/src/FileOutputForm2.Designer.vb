<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FileOutputForm2
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim dtpci_FileInfo As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim dtpci_HeaderOutdir As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim dtpci_HeaderFilename As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim dtpci_HeaderJgyoNo As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim dtpci_HeaderIdentNo As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim dtpci_HeaderCreateDate As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim dtpci_HeaderUseN2 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim dtpci_OutdirValue As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim dtpci_FilenameValue As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim dtpci_JgyoNoValue As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim dtpci_IdentNoValue As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim dtpci_CreateDateValue As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim dtpci_UseN2Value As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim dtpci_Line_UseN2 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DfcStdColors1 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors2 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors3 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors4 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Me.btnOK = New BelviVio.Pelnolor.Libs.Controls.PelnolorFlatButton()
        Me.btnCancel = New BelviVio.Pelnolor.Libs.Controls.PelnolorFlatButton()
        Me.pnlClient = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.dtpFileInfo = New BelviVio.Pelnolor.Libs.Controls.DrawTablePanel()
        Me.txtIdktDataDir = New BelviVio.Pelnolor.Libs.Controls.PelnolorTextBox()
        Me.btnBrowse = New BelviVio.Pelnolor.Libs.Controls.PelnolorFlatButton()
        Me.dlgFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.pnlClient.SuspendLayout()
        Me.dtpFileInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.btnOK.CaptionText = "出力"
        DfcStdColors1.NormalBackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.btnOK.DfcStdColors = DfcStdColors1
        Me.btnOK.Location = New System.Drawing.Point(598, 442)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(91, 32)
        Me.btnOK.TabIndex = 2
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.CaptionText = "キャンセル"
        Me.btnCancel.DfcStdColors = DfcStdColors2
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(695, 442)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(91, 32)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'pnlClient
        '
        Me.pnlClient.BackColor = System.Drawing.Color.White
        Me.pnlClient.Controls.Add(Me.lblTitle)
        Me.pnlClient.Controls.Add(Me.btnCancel)
        Me.pnlClient.Controls.Add(Me.btnOK)
        Me.pnlClient.Controls.Add(Me.dtpFileInfo)
        Me.pnlClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlClient.Font = New System.Drawing.Font("Meiryo UI", 11.25!)
        Me.pnlClient.ForeColor = System.Drawing.Color.Black
        Me.pnlClient.Location = New System.Drawing.Point(0, 0)
        Me.pnlClient.Name = "pnlClient"
        Me.pnlClient.Size = New System.Drawing.Size(798, 486)
        Me.pnlClient.TabIndex = 0
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.Font = New System.Drawing.Font("メイリオ", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblTitle.Location = New System.Drawing.Point(568, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(224, 44)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.Text = "ファイル出力"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblTitle.UseCompatibleTextRendering = True
        '
        'dtpFileInfo
        '
        Me.dtpFileInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFileInfo.BorderColor = System.Drawing.Color.Silver
        dtpci_FileInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(192, Byte), Integer))
        dtpci_FileInfo.BorderEdge = CType(((Libs.Controls.BorderEdges.Left Or Libs.Controls.BorderEdges.Top) _
            Or Libs.Controls.BorderEdges.Right), Libs.Controls.BorderEdges)
        dtpci_FileInfo.ForeColor = System.Drawing.Color.White
        dtpci_FileInfo.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        dtpci_FileInfo.Text = "ファイル情報"
        dtpci_HeaderOutdir.BackColor = System.Drawing.Color.Lavender
        dtpci_HeaderOutdir.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 1)
        dtpci_HeaderOutdir.Key = "#"
        dtpci_HeaderOutdir.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        dtpci_HeaderOutdir.Text = "出力先フォルダ"
        dtpci_HeaderOutdir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpci_HeaderFilename.BackColor = System.Drawing.Color.Lavender
        dtpci_HeaderFilename.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 2)
        dtpci_HeaderFilename.Key = "#"
        dtpci_HeaderFilename.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        dtpci_HeaderFilename.Text = "ファイル名"
        dtpci_HeaderFilename.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpci_HeaderJgyoNo.BackColor = System.Drawing.Color.Lavender
        dtpci_HeaderJgyoNo.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 3)
        dtpci_HeaderJgyoNo.Key = "#"
        dtpci_HeaderJgyoNo.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        dtpci_HeaderJgyoNo.Text = "事業所番号"
        dtpci_HeaderJgyoNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpci_HeaderIdentNo.BackColor = System.Drawing.Color.Lavender
        dtpci_HeaderIdentNo.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(3, 3)
        dtpci_HeaderIdentNo.Key = "#"
        dtpci_HeaderIdentNo.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        dtpci_HeaderIdentNo.Text = "識別番号"
        dtpci_HeaderIdentNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpci_HeaderCreateDate.BackColor = System.Drawing.Color.Lavender
        dtpci_HeaderCreateDate.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 4)
        dtpci_HeaderCreateDate.Key = "#"
        dtpci_HeaderCreateDate.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        dtpci_HeaderCreateDate.Text = "作成日"
        dtpci_HeaderCreateDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpci_HeaderUseN2.BackColor = System.Drawing.Color.Lavender
        dtpci_HeaderUseN2.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(3, 4)
        dtpci_HeaderUseN2.Key = "#"
        dtpci_HeaderUseN2.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        dtpci_HeaderUseN2.Text = "第２年金取扱有無"
        dtpci_HeaderUseN2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpci_OutdirValue.BackColor = System.Drawing.Color.GhostWhite
        dtpci_OutdirValue.BorderEdge = CType(((Libs.Controls.BorderEdges.Left Or Libs.Controls.BorderEdges.Top) _
            Or Libs.Controls.BorderEdges.Right), Libs.Controls.BorderEdges)
        dtpci_OutdirValue.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 1)
        dtpci_OutdirValue.ColumnSpan = 5
        dtpci_OutdirValue.Padding = New System.Windows.Forms.Padding(8, 0, 0, 1)
        dtpci_OutdirValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        dtpci_FilenameValue.BackColor = System.Drawing.Color.GhostWhite
        dtpci_FilenameValue.BorderEdge = CType(((Libs.Controls.BorderEdges.Left Or Libs.Controls.BorderEdges.Top) _
            Or Libs.Controls.BorderEdges.Right), Libs.Controls.BorderEdges)
        dtpci_FilenameValue.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 2)
        dtpci_FilenameValue.ColumnSpan = 5
        dtpci_FilenameValue.Key = "$IdktDataFilename"
        dtpci_FilenameValue.Padding = New System.Windows.Forms.Padding(6, 0, 11, 1)
        dtpci_FilenameValue.Text = "(filename)"
        dtpci_FilenameValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        dtpci_JgyoNoValue.BackColor = System.Drawing.Color.GhostWhite
        dtpci_JgyoNoValue.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 3)
        dtpci_JgyoNoValue.ColumnSpan = 2
        dtpci_JgyoNoValue.Key = "$JgyoNo"
        dtpci_JgyoNoValue.Padding = New System.Windows.Forms.Padding(6, 0, 11, 1)
        dtpci_JgyoNoValue.Text = "1234567"
        dtpci_JgyoNoValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpci_IdentNoValue.BackColor = System.Drawing.Color.GhostWhite
        dtpci_IdentNoValue.BorderEdge = CType(((Libs.Controls.BorderEdges.Left Or Libs.Controls.BorderEdges.Top) _
            Or Libs.Controls.BorderEdges.Right), Libs.Controls.BorderEdges)
        dtpci_IdentNoValue.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(4, 3)
        dtpci_IdentNoValue.ColumnSpan = 2
        dtpci_IdentNoValue.Key = "$IdentNo"
        dtpci_IdentNoValue.Padding = New System.Windows.Forms.Padding(6, 0, 11, 1)
        dtpci_IdentNoValue.Text = "12345"
        dtpci_IdentNoValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpci_CreateDateValue.BackColor = System.Drawing.Color.GhostWhite
        dtpci_CreateDateValue.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 4)
        dtpci_CreateDateValue.ColumnSpan = 2
        dtpci_CreateDateValue.Key = "$CreateDate"
        dtpci_CreateDateValue.Padding = New System.Windows.Forms.Padding(6, 0, 11, 1)
        dtpci_CreateDateValue.Text = "2017年  3月 16日"
        dtpci_CreateDateValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpci_UseN2Value.BackColor = System.Drawing.Color.GhostWhite
        dtpci_UseN2Value.BorderEdge = CType(((Libs.Controls.BorderEdges.Left Or Libs.Controls.BorderEdges.Top) _
            Or Libs.Controls.BorderEdges.Right), Libs.Controls.BorderEdges)
        dtpci_UseN2Value.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(4, 4)
        dtpci_UseN2Value.ColumnSpan = 2
        dtpci_UseN2Value.Key = "$UseN2"
        dtpci_UseN2Value.Padding = New System.Windows.Forms.Padding(6, 0, 11, 1)
        dtpci_UseN2Value.Text = "有"
        dtpci_UseN2Value.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpci_Line_UseN2.BorderEdge = Libs.Controls.BorderEdges.Top
        dtpci_Line_UseN2.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 5)
        dtpci_Line_UseN2.ColumnSpan = 6
        dtpci_Line_UseN2.Key = "-"
        Me.dtpFileInfo.CellInfos.AddRange(New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo() {dtpci_FileInfo, dtpci_HeaderOutdir, dtpci_HeaderFilename, dtpci_HeaderJgyoNo, dtpci_HeaderIdentNo, dtpci_HeaderCreateDate, dtpci_HeaderUseN2, dtpci_OutdirValue, dtpci_FilenameValue, dtpci_JgyoNoValue, dtpci_IdentNoValue, dtpci_CreateDateValue, dtpci_UseN2Value, dtpci_Line_UseN2})
        Me.dtpFileInfo.ColumnCount = 6
        Me.dtpFileInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.dtpFileInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.dtpFileInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.dtpFileInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.dtpFileInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.dtpFileInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.dtpFileInfo.Controls.Add(Me.txtIdktDataDir, 1, 1)
        Me.dtpFileInfo.Controls.Add(Me.btnBrowse, 5, 1)
        Me.dtpFileInfo.Location = New System.Drawing.Point(12, 30)
        Me.dtpFileInfo.Name = "dtpFileInfo"
        Me.dtpFileInfo.RowCount = 6
        Me.dtpFileInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.dtpFileInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpFileInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpFileInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpFileInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpFileInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.dtpFileInfo.Size = New System.Drawing.Size(774, 166)
        Me.dtpFileInfo.TabIndex = 0
        '
        'txtIdktDataDir
        '
        Me.dtpFileInfo.SetColumnSpan(Me.txtIdktDataDir, 4)
        Me.txtIdktDataDir.DfcStdColors = DfcStdColors3
        Me.txtIdktDataDir.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtIdktDataDir.Location = New System.Drawing.Point(145, 29)
        Me.txtIdktDataDir.Margin = New System.Windows.Forms.Padding(5, 4, 0, 0)
        Me.txtIdktDataDir.MaxLength = 260
        Me.txtIdktDataDir.Name = "txtIdktDataDir"
        Me.txtIdktDataDir.Size = New System.Drawing.Size(591, 27)
        Me.txtIdktDataDir.TabIndex = 0
        Me.txtIdktDataDir.Text = "D:\wk"
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.CaptionText = "..."
        Me.btnBrowse.DfcStdColors = DfcStdColors4
        Me.btnBrowse.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btnBrowse.Location = New System.Drawing.Point(740, 29)
        Me.btnBrowse.Margin = New System.Windows.Forms.Padding(0, 4, 4, 0)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(30, 27)
        Me.btnBrowse.TabIndex = 1
        Me.btnBrowse.TabStop = False
        '
        'dlgFolder
        '
        Me.dlgFolder.Description = "適用届出データの出力先フォルダを指定してください"
        '
        'FileOutputForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(798, 486)
        Me.Controls.Add(Me.pnlClient)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(640, 500)
        Me.Name = "FileOutputForm2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ファイル出力"
        Me.pnlClient.ResumeLayout(False)
        Me.dtpFileInfo.ResumeLayout(False)
        Me.dtpFileInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents dlgFolder As System.Windows.Forms.FolderBrowserDialog
    Private WithEvents pnlClient As System.Windows.Forms.Panel
    Private WithEvents dtpFileInfo As Libs.Controls.DrawTablePanel
    Private WithEvents txtIdktDataDir As Libs.Controls.PelnolorTextBox
    Private WithEvents btnBrowse As Libs.Controls.PelnolorFlatButton
    Private WithEvents lblTitle As Label
    Private WithEvents btnOK As Libs.Controls.PelnolorFlatButton
    Private WithEvents btnCancel As Libs.Controls.PelnolorFlatButton
End Class
