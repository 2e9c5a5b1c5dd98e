<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FileOutputForm
    Inherits System.Windows.Forms.Form

	''' <summary>
    ''' Dispose
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks></remarks>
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

    'Windows フォーム デザイナによって必要です。
	Private components As System.ComponentModel.IContainer

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタで変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim dfcstdcolors1 As Libs.Controls.DfcStdColors = New Libs.Controls.DfcStdColors()
        Dim dfcstdcolors2 As Libs.Controls.DfcStdColors = New Libs.Controls.DfcStdColors()
        Dim dfcstdcolors3 As Libs.Controls.DfcStdColors = New Libs.Controls.DfcStdColors()
        Dim dfcstdcolors4 As Libs.Controls.DfcStdColors = New Libs.Controls.DfcStdColors()
        Dim dtpcellinfo1 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo2 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo3 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo4 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo5 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo6 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo7 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo8 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo10 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo15 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo16 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo17 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo18 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo19 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo20 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo21 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo22 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo29 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo30 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo31 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo32 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo33 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo34 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo35 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo36 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo37 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo38 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo39 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo40 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo41 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Dim dtpcellinfo42 As Libs.Controls.DtpCellInfo = New Libs.Controls.DtpCellInfo()
        Me.btnOK = New Libs.Controls.PelnolorFlatButton()
        Me.btnCancel = New Libs.Controls.PelnolorFlatButton()
        Me.pnlClient = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.dtpFileInfo = New Libs.Controls.DrawTablePanel()
        Me.txtTdkdDataDir = New Libs.Controls.PelnolorTextBox()
        Me.btnBrowse = New Libs.Controls.PelnolorFlatButton()
        Me.dtpTdkdSummary = New Libs.Controls.DrawTablePanel()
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
        dfcstdcolors1.NormalBackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.btnOK.DfcStdColors = dfcstdcolors1
        Me.btnOK.Location = New System.Drawing.Point(598, 442)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(91, 32)
        Me.btnOK.TabIndex = 2
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.CaptionText = "キャンセル"
        Me.btnCancel.DfcStdColors = dfcstdcolors2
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
        Me.pnlClient.Controls.Add(Me.dtpTdkdSummary)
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
        dtpcellinfo1.BackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(192, Byte), Integer))
        dtpcellinfo1.BorderEdge = Libs.Controls.BorderEdges.All
        dtpcellinfo1.ForeColor = System.Drawing.Color.White
        dtpcellinfo1.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        dtpcellinfo1.Text = "ファイル情報"
        dtpcellinfo8.BackColor = System.Drawing.Color.Lavender
        dtpcellinfo8.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 1)
        dtpcellinfo8.Key = "#"
        dtpcellinfo8.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        dtpcellinfo8.Text = "出力先フォルダ"
        dtpcellinfo8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo15.BackColor = System.Drawing.Color.Lavender
        dtpcellinfo15.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 2)
        dtpcellinfo15.Key = "#"
        dtpcellinfo15.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        dtpcellinfo15.Text = "ファイル名"
        dtpcellinfo15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo16.BackColor = System.Drawing.Color.Lavender
        dtpcellinfo16.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 3)
        dtpcellinfo16.Key = "#"
        dtpcellinfo16.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        dtpcellinfo16.Text = "事業所番号"
        dtpcellinfo16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo17.BackColor = System.Drawing.Color.Lavender
        dtpcellinfo17.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(3, 3)
        dtpcellinfo17.Key = "#"
        dtpcellinfo17.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        dtpcellinfo17.Text = "識別番号"
        dtpcellinfo17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo18.BackColor = System.Drawing.Color.Lavender
        dtpcellinfo18.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 4)
        dtpcellinfo18.Key = "#"
        dtpcellinfo18.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        dtpcellinfo18.Text = "作成日"
        dtpcellinfo18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo19.BackColor = System.Drawing.Color.Lavender
        dtpcellinfo19.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(3, 4)
        dtpcellinfo19.Key = "#"
        dtpcellinfo19.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        dtpcellinfo19.Text = "第２年金取扱有無"
        dtpcellinfo19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo20.BackColor = System.Drawing.Color.GhostWhite
        dtpcellinfo20.BorderEdge = Libs.Controls.BorderEdges.All
        dtpcellinfo20.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 1)
        dtpcellinfo20.ColumnSpan = 5
        dtpcellinfo20.Padding = New System.Windows.Forms.Padding(8, 0, 0, 1)
        dtpcellinfo20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        dtpcellinfo2.BackColor = System.Drawing.Color.GhostWhite
        dtpcellinfo2.BorderEdge = Libs.Controls.BorderEdges.All
        dtpcellinfo2.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 2)
        dtpcellinfo2.ColumnSpan = 5
        dtpcellinfo2.Key = "$TdkdDataFilename"
        dtpcellinfo2.Padding = New System.Windows.Forms.Padding(6, 0, 11, 1)
        dtpcellinfo2.Text = "(filename)"
        dtpcellinfo2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        dtpcellinfo3.BackColor = System.Drawing.Color.GhostWhite
        dtpcellinfo3.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 3)
        dtpcellinfo3.ColumnSpan = 2
        dtpcellinfo3.Key = "$JgyoNo"
        dtpcellinfo3.Padding = New System.Windows.Forms.Padding(6, 0, 11, 1)
        dtpcellinfo3.Text = "1234567"
        dtpcellinfo3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo4.BackColor = System.Drawing.Color.GhostWhite
        dtpcellinfo4.BorderEdge = Libs.Controls.BorderEdges.All
        dtpcellinfo4.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(4, 3)
        dtpcellinfo4.ColumnSpan = 2
        dtpcellinfo4.Key = "$IdentNo"
        dtpcellinfo4.Padding = New System.Windows.Forms.Padding(6, 0, 11, 1)
        dtpcellinfo4.Text = "12345"
        dtpcellinfo4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo5.BackColor = System.Drawing.Color.GhostWhite
        dtpcellinfo5.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 4)
        dtpcellinfo5.ColumnSpan = 2
        dtpcellinfo5.Key = "$CreateDate"
        dtpcellinfo5.Padding = New System.Windows.Forms.Padding(6, 0, 11, 1)
        dtpcellinfo5.Text = "2017年  3月 16日"
        dtpcellinfo5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo6.BackColor = System.Drawing.Color.GhostWhite
        dtpcellinfo6.BorderEdge = Libs.Controls.BorderEdges.All
        dtpcellinfo6.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(4, 4)
        dtpcellinfo6.ColumnSpan = 2
        dtpcellinfo6.Key = "$UseN2"
        dtpcellinfo6.Padding = New System.Windows.Forms.Padding(6, 0, 11, 1)
        dtpcellinfo6.Text = "有"
        dtpcellinfo6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo7.BorderEdge = Libs.Controls.BorderEdges.Bottom
        dtpcellinfo7.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 5)
        dtpcellinfo7.ColumnSpan = 6
        dtpcellinfo7.Key = "-"
        Me.dtpFileInfo.CellInfos.AddRange(New Libs.Controls.DtpCellInfo() {dtpcellinfo1, dtpcellinfo8, dtpcellinfo15, dtpcellinfo16, dtpcellinfo17, dtpcellinfo18, dtpcellinfo19, dtpcellinfo20, dtpcellinfo2, dtpcellinfo3, dtpcellinfo4, dtpcellinfo5, dtpcellinfo6, dtpcellinfo7})
        Me.dtpFileInfo.ColumnCount = 6
        Me.dtpFileInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.dtpFileInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.dtpFileInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.dtpFileInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.dtpFileInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.dtpFileInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.dtpFileInfo.Controls.Add(Me.txtTdkdDataDir, 1, 1)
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
        'txtTdkdDataDir
        '
        Me.dtpFileInfo.SetColumnSpan(Me.txtTdkdDataDir, 4)
        Me.txtTdkdDataDir.DfcStdColors = dfcstdcolors3
        Me.txtTdkdDataDir.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTdkdDataDir.Location = New System.Drawing.Point(145, 29)
        Me.txtTdkdDataDir.Margin = New System.Windows.Forms.Padding(5, 4, 0, 0)
        Me.txtTdkdDataDir.MaxLength = 260
        Me.txtTdkdDataDir.Name = "txtTdkdDataDir"
        Me.txtTdkdDataDir.Size = New System.Drawing.Size(591, 27)
        Me.txtTdkdDataDir.TabIndex = 0
        Me.txtTdkdDataDir.Text = "D:\wk"
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.CaptionText = "..."
        Me.btnBrowse.DfcStdColors = dfcstdcolors4
        Me.btnBrowse.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btnBrowse.Location = New System.Drawing.Point(740, 29)
        Me.btnBrowse.Margin = New System.Windows.Forms.Padding(0, 4, 4, 0)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(30, 27)
        Me.btnBrowse.TabIndex = 1
        Me.btnBrowse.TabStop = False
        '
        'dtpTdkdSummary
        '
        Me.dtpTdkdSummary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpTdkdSummary.BorderColor = System.Drawing.Color.Silver
        dtpcellinfo21.BackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(192, Byte), Integer))
        dtpcellinfo21.BorderEdge = Libs.Controls.BorderEdges.All
        dtpcellinfo21.ForeColor = System.Drawing.Color.White
        dtpcellinfo21.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        dtpcellinfo21.Text = "届出総件数"
        dtpcellinfo29.BackColor = System.Drawing.Color.Lavender
        dtpcellinfo29.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 1)
        dtpcellinfo29.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        dtpcellinfo29.Text = "資格取得届"
        dtpcellinfo29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo30.BackColor = System.Drawing.Color.GhostWhite
        dtpcellinfo30.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 1)
        dtpcellinfo30.ColumnSpan = 2
        dtpcellinfo30.Key = "$A10"
        dtpcellinfo30.Padding = New System.Windows.Forms.Padding(0, 0, 11, 1)
        dtpcellinfo30.Text = "件"
        dtpcellinfo30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo31.BackColor = System.Drawing.Color.Lavender
        dtpcellinfo31.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 2)
        dtpcellinfo31.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        dtpcellinfo31.Text = "資格喪失届"
        dtpcellinfo31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo32.BackColor = System.Drawing.Color.GhostWhite
        dtpcellinfo32.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 2)
        dtpcellinfo32.ColumnSpan = 2
        dtpcellinfo32.Key = "$A40"
        dtpcellinfo32.Padding = New System.Windows.Forms.Padding(0, 0, 11, 1)
        dtpcellinfo32.Text = "件"
        dtpcellinfo32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo33.BackColor = System.Drawing.Color.Lavender
        dtpcellinfo33.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(3, 1)
        dtpcellinfo33.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        dtpcellinfo33.Text = "拠出開始届"
        dtpcellinfo33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo34.BackColor = System.Drawing.Color.GhostWhite
        dtpcellinfo34.BorderEdge = Libs.Controls.BorderEdges.All
        dtpcellinfo34.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(4, 1)
        dtpcellinfo34.ColumnSpan = 2
        dtpcellinfo34.Key = "$A31"
        dtpcellinfo34.Padding = New System.Windows.Forms.Padding(0, 0, 11, 1)
        dtpcellinfo34.Text = "件"
        dtpcellinfo34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo35.BackColor = System.Drawing.Color.Lavender
        dtpcellinfo35.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(3, 2)
        dtpcellinfo35.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        dtpcellinfo35.Text = "基準給与届"
        dtpcellinfo35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo36.BackColor = System.Drawing.Color.GhostWhite
        dtpcellinfo36.BorderEdge = Libs.Controls.BorderEdges.All
        dtpcellinfo36.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(4, 2)
        dtpcellinfo36.ColumnSpan = 2
        dtpcellinfo36.Key = "$A32"
        dtpcellinfo36.Padding = New System.Windows.Forms.Padding(0, 0, 11, 1)
        dtpcellinfo36.Text = "件"
        dtpcellinfo36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo37.BackColor = System.Drawing.Color.Lavender
        dtpcellinfo37.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 3)
        dtpcellinfo37.Padding = New System.Windows.Forms.Padding(0, 0, 8, 1)
        dtpcellinfo37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo22.BackColor = System.Drawing.Color.GhostWhite
        dtpcellinfo22.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 3)
        dtpcellinfo22.ColumnSpan = 2
        dtpcellinfo22.Padding = New System.Windows.Forms.Padding(0, 0, 11, 1)
        dtpcellinfo22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo38.BackColor = System.Drawing.Color.Lavender
        dtpcellinfo38.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(3, 3)
        dtpcellinfo38.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        dtpcellinfo38.Text = "　基本情報変更届"
        dtpcellinfo38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo39.BackColor = System.Drawing.Color.GhostWhite
        dtpcellinfo39.BorderEdge = Libs.Controls.BorderEdges.All
        dtpcellinfo39.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(4, 3)
        dtpcellinfo39.ColumnSpan = 2
        dtpcellinfo39.Key = "$A20"
        dtpcellinfo39.Padding = New System.Windows.Forms.Padding(0, 0, 11, 1)
        dtpcellinfo39.Text = "件"
        dtpcellinfo39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo40.BackColor = System.Drawing.Color.Empty
        dtpcellinfo40.BorderEdge = Libs.Controls.BorderEdges.Bottom
        dtpcellinfo40.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 4)
        dtpcellinfo40.ColumnSpan = 6
        dtpcellinfo40.Key = "-"
        dtpcellinfo41.BackColor = System.Drawing.Color.Lavender
        dtpcellinfo41.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(3, 5)
        dtpcellinfo41.ForeColor = System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        dtpcellinfo41.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        dtpcellinfo41.Text = "届書合計"
        dtpcellinfo41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo42.BackColor = System.Drawing.Color.GhostWhite
        dtpcellinfo42.BorderEdge = Libs.Controls.BorderEdges.All
        dtpcellinfo42.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(4, 5)
        dtpcellinfo42.ColumnSpan = 2
        dtpcellinfo42.Key = "$Total"
        dtpcellinfo42.Padding = New System.Windows.Forms.Padding(0, 0, 11, 1)
        dtpcellinfo42.Text = "件"
        dtpcellinfo42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        dtpcellinfo10.BorderEdge = Libs.Controls.BorderEdges.Bottom
        dtpcellinfo10.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(3, 6)
        dtpcellinfo10.ColumnSpan = 3
        dtpcellinfo10.Key = "-"
        Me.dtpTdkdSummary.CellInfos.AddRange(New Libs.Controls.DtpCellInfo() {dtpcellinfo21, dtpcellinfo29, dtpcellinfo30, dtpcellinfo31, dtpcellinfo32, dtpcellinfo33, dtpcellinfo34, dtpcellinfo35, dtpcellinfo36, dtpcellinfo37, dtpcellinfo22, dtpcellinfo38, dtpcellinfo39, dtpcellinfo40, dtpcellinfo41, dtpcellinfo42, dtpcellinfo10})
        Me.dtpTdkdSummary.ColumnCount = 6
        Me.dtpTdkdSummary.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.dtpTdkdSummary.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.dtpTdkdSummary.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.dtpTdkdSummary.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.dtpTdkdSummary.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.dtpTdkdSummary.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.dtpTdkdSummary.Location = New System.Drawing.Point(12, 214)
        Me.dtpTdkdSummary.Name = "dtpTdkdSummary"
        Me.dtpTdkdSummary.RowCount = 7
        Me.dtpTdkdSummary.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.dtpTdkdSummary.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpTdkdSummary.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpTdkdSummary.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpTdkdSummary.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.dtpTdkdSummary.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpTdkdSummary.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.dtpTdkdSummary.Size = New System.Drawing.Size(774, 182)
        Me.dtpTdkdSummary.TabIndex = 1
        '
        'dlgFolder
        '
        Me.dlgFolder.Description = "適用届出データの出力先フォルダを指定してください"
        '
        'FileOutputForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(798, 486)
        Me.Controls.Add(Me.pnlClient)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(640, 500)
        Me.Name = "FileOutputForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ファイル出力"
        Me.pnlClient.ResumeLayout(False)
        Me.dtpFileInfo.ResumeLayout(False)
        Me.dtpFileInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub


    Private WithEvents dlgFolder As FolderBrowserDialog
    Private WithEvents pnlClient As Panel
    Private WithEvents dtpFileInfo As Libs.Controls.DrawTablePanel
    Private WithEvents txtTdkdDataDir As Libs.Controls.PelnolorTextBox
    Private WithEvents btnBrowse As Libs.Controls.PelnolorFlatButton
    Private WithEvents dtpTdkdSummary As Libs.Controls.DrawTablePanel
    Private WithEvents lblTitle As Label
    Private WithEvents btnOK As Libs.Controls.PelnolorFlatButton
    Private WithEvents btnCancel As Libs.Controls.PelnolorFlatButton
End Class
