<System.ComponentModel.ToolboxItem(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MaintenanceForm
    Inherits BelviVio.Pelnolor.DRALELIA.AO00000.Controls.UserForm

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DtpCellInfo1 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo10 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo
        Dim DtpCellInfo11 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo
        Dim DtpCellInfo12 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo
        Dim DtpCellInfo13 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo
        Dim DtpCellInfo14 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo
        Dim DtpCellInfo15 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo
        Dim DtpCellInfo16 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo
        Dim DtpCellInfo2 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo3 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo4 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo5 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo6 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo7 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo8 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo9 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        DtpCellInfo10 = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        DtpCellInfo11 = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        DtpCellInfo12 = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        DtpCellInfo13 = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        DtpCellInfo14 = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        DtpCellInfo15 = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        DtpCellInfo16 = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Me.lblTitle_l = New System.Windows.Forms.Label()
        Me.lblBottomBorder_l = New BelviVio.Pelnolor.Libs.Controls.BorderLabel()
        Me.dtpMtn = New BelviVio.Pelnolor.Libs.Controls.DrawTablePanel()
        Me.btnVacuumDUsr = New System.Windows.Forms.Button()
        Me.btnInitDUsr = New System.Windows.Forms.Button()
        Me.btnInitDSys = New System.Windows.Forms.Button()
        Me.pnlClient = New BelviVio.Pelnolor.Libs.Controls.ManualScrollPanel()
        Me.tbStandard = New BelviVio.Pelnolor.Libs.Controls.ToolStripEx()
        Me.btnStdExit = New System.Windows.Forms.ToolStripButton()
        Me.btnStdZ00 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnStdZ90 = New System.Windows.Forms.ToolStripSeparator()
        Me.dtpMtn.SuspendLayout()
        Me.pnlClient.SuspendLayout()
        Me.tbStandard.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle_l
        '
        Me.lblTitle_l.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle_l.Font = New System.Drawing.Font("メイリオ", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle_l.ForeColor = System.Drawing.Color.LightGray
        Me.lblTitle_l.Location = New System.Drawing.Point(1009, 1)
        Me.lblTitle_l.Name = "lblTitle_l"
        Me.lblTitle_l.Size = New System.Drawing.Size(229, 44)
        Me.lblTitle_l.TabIndex = 0
        Me.lblTitle_l.Text = "メンテナンス"
        Me.lblTitle_l.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblTitle_l.UseCompatibleTextRendering = True
        '
        'lblBottomBorder_l
        '
        Me.lblBottomBorder_l.BorderEdge = CType(System.Windows.Forms.AnchorStyles.Right, BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        Me.lblBottomBorder_l.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblBottomBorder_l.Location = New System.Drawing.Point(0, 552)
        Me.lblBottomBorder_l.Name = "lblBottomBorder_l"
        Me.lblBottomBorder_l.Size = New System.Drawing.Size(1242, 3)
        Me.lblBottomBorder_l.TabIndex = 3
        '
        'dtpMtn
        '
        Me.dtpMtn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpMtn.BorderColor = System.Drawing.Color.Silver
        DtpCellInfo1.BackColor = System.Drawing.Color.DimGray
        DtpCellInfo1.BorderEdge = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo1.ForeColor = System.Drawing.Color.White
        DtpCellInfo1.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        DtpCellInfo1.Text = "メンテナンス"
        DtpCellInfo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo2.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 1)
        DtpCellInfo2.Key = "#"
        DtpCellInfo2.Padding = New System.Windows.Forms.Padding(2, 5, 8, 0)
        DtpCellInfo2.Text = "プロダクト"
        DtpCellInfo2.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo3.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo3.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 2)
        DtpCellInfo3.Key = "#"
        DtpCellInfo3.Padding = New System.Windows.Forms.Padding(2, 5, 8, 0)
        DtpCellInfo3.Text = "オペレーティング システム"
        DtpCellInfo3.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo4.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo4.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 3)
        DtpCellInfo4.Key = "#"
        DtpCellInfo4.Padding = New System.Windows.Forms.Padding(2, 5, 8, 0)
        DtpCellInfo4.Text = "適用届出データ バージョン"
        DtpCellInfo4.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo5.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo5.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 4)
        DtpCellInfo5.Key = "#"
        DtpCellInfo5.Padding = New System.Windows.Forms.Padding(2, 5, 8, 0)
        DtpCellInfo5.Text = "プログラム バージョン"
        DtpCellInfo5.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo6.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo6.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 5)
        DtpCellInfo6.Key = "#"
        DtpCellInfo6.Padding = New System.Windows.Forms.Padding(2, 5, 8, 0)
        DtpCellInfo6.Text = "ユーザーデータ バージョン"
        DtpCellInfo6.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo7.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo7.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 6)
        DtpCellInfo7.Key = "#"
        DtpCellInfo7.Padding = New System.Windows.Forms.Padding(2, 5, 8, 0)
        DtpCellInfo7.Text = "システムデータ バージョン"
        DtpCellInfo7.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo8.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo8.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 7)
        DtpCellInfo8.Key = "#"
        DtpCellInfo8.Padding = New System.Windows.Forms.Padding(2, 5, 8, 0)
        DtpCellInfo8.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo8.WordWrap = True
        DtpCellInfo9.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo9.BorderEdge = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo9.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 1)
        DtpCellInfo9.ColumnSpan = 3
        DtpCellInfo9.Key = "$ProductTitle"
        DtpCellInfo9.Padding = New System.Windows.Forms.Padding(5, 5, 8, 0)
        DtpCellInfo10.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo10.BorderEdge = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo10.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 2)
        DtpCellInfo10.ColumnSpan = 3
        DtpCellInfo10.Key = "$OSVer"
        DtpCellInfo10.Padding = New System.Windows.Forms.Padding(5, 5, 8, 0)
        DtpCellInfo11.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo11.BorderEdge = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo11.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 3)
        DtpCellInfo11.ColumnSpan = 3
        DtpCellInfo11.Key = "$TdkdFormatVersion"
        DtpCellInfo11.Padding = New System.Windows.Forms.Padding(5, 5, 8, 0)
        DtpCellInfo12.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo12.BorderEdge = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo12.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 4)
        DtpCellInfo12.ColumnSpan = 3
        DtpCellInfo12.Key = "$ProgramVersion"
        DtpCellInfo12.Padding = New System.Windows.Forms.Padding(5, 5, 8, 0)
        DtpCellInfo13.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo13.BorderEdge = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo13.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 5)
        DtpCellInfo13.ColumnSpan = 3
        DtpCellInfo13.Key = "$DUsrVersion"
        DtpCellInfo13.Padding = New System.Windows.Forms.Padding(5, 5, 8, 0)
        DtpCellInfo14.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo14.BorderEdge = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo14.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 6)
        DtpCellInfo14.ColumnSpan = 3
        DtpCellInfo14.Key = "$DSysVersion"
        DtpCellInfo14.Padding = New System.Windows.Forms.Padding(5, 5, 8, 0)
        DtpCellInfo15.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo15.BorderEdge = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo15.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 7)
        DtpCellInfo15.ColumnSpan = 3
        DtpCellInfo15.Padding = New System.Windows.Forms.Padding(5, 5, 8, 0)
        DtpCellInfo16.BackColor = System.Drawing.Color.Empty
        DtpCellInfo16.BorderEdge = CType(System.Windows.Forms.AnchorStyles.Bottom, BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo16.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 8)
        DtpCellInfo16.ColumnSpan = 4
        DtpCellInfo16.Key = "-"
        Me.dtpMtn.CellInfos.AddRange(New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo() {DtpCellInfo1, DtpCellInfo2, DtpCellInfo3, DtpCellInfo4, DtpCellInfo5, DtpCellInfo6, DtpCellInfo7, DtpCellInfo8, DtpCellInfo9, DtpCellInfo10, DtpCellInfo11, DtpCellInfo12, DtpCellInfo13, DtpCellInfo14, DtpCellInfo15, DtpCellInfo16})
        Me.dtpMtn.ColumnCount = 4
        Me.dtpMtn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.dtpMtn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.dtpMtn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.dtpMtn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.dtpMtn.Controls.Add(Me.btnVacuumDUsr, 3, 5)
        Me.dtpMtn.Controls.Add(Me.btnInitDUsr, 3, 4)
        Me.dtpMtn.Controls.Add(Me.btnInitDSys, 3, 6)
        Me.dtpMtn.Location = New System.Drawing.Point(18, 30)
        Me.dtpMtn.Name = "dtpMtn"
        Me.dtpMtn.RowCount = 9
        Me.dtpMtn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.dtpMtn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.dtpMtn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.dtpMtn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.dtpMtn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.dtpMtn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.dtpMtn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.dtpMtn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.dtpMtn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.dtpMtn.Size = New System.Drawing.Size(1202, 284)
        Me.dtpMtn.TabIndex = 1
        '
        'btnVacuumDUsr
        '
        Me.btnVacuumDUsr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnVacuumDUsr.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnVacuumDUsr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVacuumDUsr.Location = New System.Drawing.Point(1005, 172)
        Me.btnVacuumDUsr.Name = "btnVacuumDUsr"
        Me.btnVacuumDUsr.Size = New System.Drawing.Size(194, 30)
        Me.btnVacuumDUsr.TabIndex = 1
        Me.btnVacuumDUsr.TabStop = False
        Me.btnVacuumDUsr.Text = "ユーザーデータ 整理"
        '
        'btnInitDUsr
        '
        Me.btnInitDUsr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInitDUsr.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnInitDUsr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInitDUsr.Location = New System.Drawing.Point(1005, 136)
        Me.btnInitDUsr.Name = "btnInitDUsr"
        Me.btnInitDUsr.Size = New System.Drawing.Size(194, 30)
        Me.btnInitDUsr.TabIndex = 0
        Me.btnInitDUsr.TabStop = False
        Me.btnInitDUsr.Text = "ユーザーデータ 初期化"
        Me.btnInitDUsr.Visible = False
        '
        'btnInitDSys
        '
        Me.btnInitDSys.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInitDSys.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnInitDSys.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInitDSys.Location = New System.Drawing.Point(1005, 208)
        Me.btnInitDSys.Name = "btnInitDSys"
        Me.btnInitDSys.Size = New System.Drawing.Size(194, 30)
        Me.btnInitDSys.TabIndex = 2
        Me.btnInitDSys.TabStop = False
        Me.btnInitDSys.Text = "システムデータ 初期化"
        '
        'pnlClient
        '
        Me.pnlClient.AutoScrollControlIntoView = True
        Me.pnlClient.Controls.Add(Me.lblTitle_l)
        Me.pnlClient.Controls.Add(Me.dtpMtn)
        Me.pnlClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlClient.Font = New System.Drawing.Font("Meiryo UI", 11.25!)
        Me.pnlClient.Location = New System.Drawing.Point(0, 0)
        Me.pnlClient.Name = "pnlClient"
        Me.pnlClient.Size = New System.Drawing.Size(1242, 552)
        Me.pnlClient.TabIndex = 0
        '
        'tbStandard
        '
        Me.tbStandard.BackgroundImage = My.Resources.Resources.imgWallSeamlesstexture20_500
        Me.tbStandard.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tbStandard.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbStandard.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnStdExit, Me.btnStdZ00, Me.btnStdZ90})
        Me.tbStandard.Location = New System.Drawing.Point(0, 555)
        Me.tbStandard.Name = "tbStandard"
        Me.tbStandard.Padding = New System.Windows.Forms.Padding(2, 2, 5, 0)
        Me.tbStandard.ShowItemToolTips = False
        Me.tbStandard.Size = New System.Drawing.Size(1242, 45)
        Me.tbStandard.TabIndex = 2
        '
        'btnStdExit
        '
        Me.btnStdExit.AutoSize = False
        Me.btnStdExit.Image = My.Resources.Resources.imgExit740_14
        Me.btnStdExit.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnStdExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStdExit.Name = "btnStdExit"
        Me.btnStdExit.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnStdExit.Size = New System.Drawing.Size(66, 40)
        Me.btnStdExit.Text = "終了"
        Me.btnStdExit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnStdZ00
        '
        Me.btnStdZ00.Name = "btnStdZ00"
        Me.btnStdZ00.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnStdZ00.Size = New System.Drawing.Size(6, 43)
        '
        'btnStdZ90
        '
        Me.btnStdZ90.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnStdZ90.Name = "btnStdZ90"
        Me.btnStdZ90.Size = New System.Drawing.Size(6, 43)
        '
        'MaintenanceForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ContentName = "メンテナンス"
        Me.Controls.Add(Me.pnlClient)
        Me.Controls.Add(Me.lblBottomBorder_l)
        Me.Controls.Add(Me.tbStandard)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.Name = "MaintenanceForm"
        Me.Size = New System.Drawing.Size(1242, 600)
        Me.dtpMtn.ResumeLayout(False)
        Me.pnlClient.ResumeLayout(False)
        Me.tbStandard.ResumeLayout(False)
        Me.tbStandard.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents tbStandard As Libs.Controls.ToolStripEx
    Private WithEvents btnStdExit As System.Windows.Forms.ToolStripButton
    Private WithEvents btnStdZ00 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents btnStdZ90 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents lblBottomBorder_l As Libs.Controls.BorderLabel
    Private WithEvents pnlClient As Libs.Controls.ManualScrollPanel
    Private WithEvents lblTitle_l As System.Windows.Forms.Label
    Private WithEvents dtpMtn As Libs.Controls.DrawTablePanel
    Private WithEvents btnInitDUsr As Button
    Private WithEvents btnInitDSys As Button
    Private WithEvents btnVacuumDUsr As Button
End Class
