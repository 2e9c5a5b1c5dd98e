<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.ComponentModel.ToolboxItem(False)> _
Partial Class EnvironmentSettingsForm
    Inherits BelviVio.Pelnolor.DRALELIA.AO00000.Controls.UserForm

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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle_l = New System.Windows.Forms.Label()
        Me.lblBottomBorder_l = New BelviVio.Pelnolor.Libs.Controls.BorderLabel()
        Me.tbStandard = New BelviVio.Pelnolor.Libs.Controls.ToolStripEx()
        Me.btnStdBack = New System.Windows.Forms.ToolStripButton()
        Me.btnStdZ00 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnStdZ90 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnStdRegist = New System.Windows.Forms.ToolStripButton()
        Me.pnlClient = New BelviVio.Pelnolor.Libs.UserContents.UfOwnerPanel()
        Me.tlpTabs = New System.Windows.Forms.TableLayoutPanel()
        Me.tabAbout = New BelviVio.Pelnolor.DRALELIA.AO00000.Controls.TabPanel()
        Me.tabMtn = New BelviVio.Pelnolor.DRALELIA.AO00000.Controls.TabPanel()
        Me.tabJgyo = New BelviVio.Pelnolor.DRALELIA.AO00000.Controls.TabPanel()
        Me.tbStandard.SuspendLayout()
        Me.tlpTabs.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle_l
        '
        Me.lblTitle_l.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle_l.Font = New System.Drawing.Font("メイリオ", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle_l.ForeColor = System.Drawing.Color.LightGray
        Me.lblTitle_l.Location = New System.Drawing.Point(1092, 1)
        Me.lblTitle_l.Name = "lblTitle_l"
        Me.lblTitle_l.Size = New System.Drawing.Size(146, 44)
        Me.lblTitle_l.TabIndex = 4
        Me.lblTitle_l.Text = "環境設定"
        Me.lblTitle_l.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblTitle_l.UseCompatibleTextRendering = True
        '
        'lblBottomBorder_l
        '
        Me.lblBottomBorder_l.BorderEdge = CType(BelviVio.Pelnolor.Libs.Controls.BorderEdges.Bottom, BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        Me.lblBottomBorder_l.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblBottomBorder_l.Location = New System.Drawing.Point(0, 732)
        Me.lblBottomBorder_l.Name = "lblBottomBorder_l"
        Me.lblBottomBorder_l.Size = New System.Drawing.Size(1242, 3)
        Me.lblBottomBorder_l.TabIndex = 2
        '
        'tbStandard
        '
        Me.tbStandard.BackgroundImage = My.Resources.Resources.imgWallSeamlesstexture20_500
        Me.tbStandard.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tbStandard.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbStandard.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnStdBack, Me.btnStdZ00, Me.btnStdRegist, Me.btnStdZ90})
        Me.tbStandard.Location = New System.Drawing.Point(0, 735)
        Me.tbStandard.Name = "tbStandard"
        Me.tbStandard.Padding = New System.Windows.Forms.Padding(2, 2, 5, 0)
        Me.tbStandard.ShowItemToolTips = False
        Me.tbStandard.Size = New System.Drawing.Size(1242, 45)
        Me.tbStandard.TabIndex = 3
        '
        'btnStdBack
        '
        Me.btnStdBack.AutoSize = False
        Me.btnStdBack.Image = My.Resources.Resources.imgNavigateBackwards_6270_24
        Me.btnStdBack.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnStdBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStdBack.Name = "btnStdBack"
        Me.btnStdBack.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnStdBack.Size = New System.Drawing.Size(66, 40)
        Me.btnStdBack.Text = "戻る"
        Me.btnStdBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        'btnStdRegist
        '
        Me.btnStdRegist.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnStdRegist.AutoSize = False
        Me.btnStdRegist.Image = My.Resources.Resources.imgSave_6530_24
        Me.btnStdRegist.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnStdRegist.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStdRegist.Name = "btnStdRegist"
        Me.btnStdRegist.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnStdRegist.Size = New System.Drawing.Size(66, 40)
        Me.btnStdRegist.Text = "登録"
        Me.btnStdRegist.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'pnlClient
        '
        Me.pnlClient.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlClient.Location = New System.Drawing.Point(15, 55)
        Me.pnlClient.Name = "pnlClient"
        Me.pnlClient.Size = New System.Drawing.Size(1208, 677)
        Me.pnlClient.TabIndex = 1
        '
        'tlpTabs
        '
        Me.tlpTabs.ColumnCount = 8
        Me.tlpTabs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 161.0!))
        Me.tlpTabs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.tlpTabs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 161.0!))
        Me.tlpTabs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.tlpTabs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 161.0!))
        Me.tlpTabs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.tlpTabs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 161.0!))
        Me.tlpTabs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpTabs.Controls.Add(Me.tabAbout, 4, 0)
        Me.tlpTabs.Controls.Add(Me.tabMtn, 2, 0)
        Me.tlpTabs.Controls.Add(Me.tabJgyo, 0, 0)
        Me.tlpTabs.Font = New System.Drawing.Font("Meiryo UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tlpTabs.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddColumns
        Me.tlpTabs.Location = New System.Drawing.Point(15, 30)
        Me.tlpTabs.Name = "tlpTabs"
        Me.tlpTabs.RowCount = 1
        Me.tlpTabs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpTabs.Size = New System.Drawing.Size(744, 25)
        Me.tlpTabs.TabIndex = 0
        '
        'tabAbout
        '
        Me.tabAbout.BackColor = System.Drawing.Color.White
        Me.tabAbout.BorderColor = System.Drawing.Color.Silver
        Me.tabAbout.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) _
            Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        Me.tabAbout.DeselectedBackColor = System.Drawing.Color.Empty
        Me.tabAbout.DeselectedForeColor = System.Drawing.Color.Empty
        Me.tabAbout.DeselectedPadding = New System.Windows.Forms.Padding(4, 2, 0, 0)
        Me.tabAbout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabAbout.ForeColor = System.Drawing.Color.DarkGray
        Me.tabAbout.Location = New System.Drawing.Point(332, 0)
        Me.tabAbout.Name = "tabAbout"
        Me.tabAbout.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.tabAbout.Selectable = False
        Me.tabAbout.SelectedBackColor = System.Drawing.Color.Gray
        Me.tabAbout.SelectedForeColor = System.Drawing.Color.White
        Me.tabAbout.SelectedPadding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.tabAbout.Size = New System.Drawing.Size(161, 25)
        Me.tabAbout.TabIndex = 2
        Me.tabAbout.TabStop = False
        Me.tabAbout.Text = "このプログラムについて"
        Me.tabAbout.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'tabMtn
        '
        Me.tabMtn.BackColor = System.Drawing.Color.White
        Me.tabMtn.BorderColor = System.Drawing.Color.Silver
        Me.tabMtn.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) _
            Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        Me.tabMtn.DeselectedBackColor = System.Drawing.Color.Empty
        Me.tabMtn.DeselectedForeColor = System.Drawing.Color.Empty
        Me.tabMtn.DeselectedPadding = New System.Windows.Forms.Padding(4, 2, 0, 0)
        Me.tabMtn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMtn.ForeColor = System.Drawing.Color.DarkGray
        Me.tabMtn.Location = New System.Drawing.Point(166, 0)
        Me.tabMtn.Name = "tabMtn"
        Me.tabMtn.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.tabMtn.Selectable = False
        Me.tabMtn.SelectedBackColor = System.Drawing.Color.Gray
        Me.tabMtn.SelectedForeColor = System.Drawing.Color.White
        Me.tabMtn.SelectedPadding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.tabMtn.Size = New System.Drawing.Size(161, 25)
        Me.tabMtn.TabIndex = 1
        Me.tabMtn.TabStop = False
        Me.tabMtn.Text = "環境情報"
        Me.tabMtn.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'tabJgyo
        '
        Me.tabJgyo.BackColor = System.Drawing.Color.Gray
        Me.tabJgyo.BorderColor = System.Drawing.Color.Silver
        Me.tabJgyo.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) _
            Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        Me.tabJgyo.DeselectedBackColor = System.Drawing.Color.Empty
        Me.tabJgyo.DeselectedForeColor = System.Drawing.Color.Empty
        Me.tabJgyo.DeselectedPadding = New System.Windows.Forms.Padding(4, 2, 0, 0)
        Me.tabJgyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabJgyo.ForeColor = System.Drawing.Color.White
        Me.tabJgyo.Location = New System.Drawing.Point(0, 0)
        Me.tabJgyo.Name = "tabJgyo"
        Me.tabJgyo.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.tabJgyo.Selectable = False
        Me.tabJgyo.SelectedBackColor = System.Drawing.Color.Gray
        Me.tabJgyo.SelectedForeColor = System.Drawing.Color.White
        Me.tabJgyo.SelectedPadding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.tabJgyo.Size = New System.Drawing.Size(161, 25)
        Me.tabJgyo.TabIndex = 0
        Me.tabJgyo.TabStop = False
        Me.tabJgyo.Text = "事業所情報"
        Me.tabJgyo.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'EnvironmentSettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ContentName = "環境設定"
        Me.Controls.Add(Me.lblTitle_l)
        Me.Controls.Add(Me.pnlClient)
        Me.Controls.Add(Me.tlpTabs)
        Me.Controls.Add(Me.lblBottomBorder_l)
        Me.Controls.Add(Me.tbStandard)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.Name = "UfAO00000_800"
        Me.Size = New System.Drawing.Size(1242, 780)
        Me.tbStandard.ResumeLayout(False)
        Me.tbStandard.PerformLayout()
        Me.tlpTabs.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents lblBottomBorder_l As BelviVio.Pelnolor.Libs.Controls.BorderLabel
    Private WithEvents tbStandard As BelviVio.Pelnolor.Libs.Controls.ToolStripEx
    Private WithEvents btnStdBack As ToolStripButton
    Private WithEvents btnStdZ00 As ToolStripSeparator
    Private WithEvents btnStdRegist As ToolStripButton
    Private WithEvents btnStdZ90 As ToolStripSeparator
    Private WithEvents pnlClient As BelviVio.Pelnolor.Libs.UserContents.UfOwnerPanel
    Private WithEvents lblTitle_l As Label
    Private WithEvents tlpTabs As TableLayoutPanel
    Private WithEvents tabJgyo As BelviVio.Pelnolor.DRALELIA.AO00000.Controls.TabPanel
    Private WithEvents tabMtn As BelviVio.Pelnolor.DRALELIA.AO00000.Controls.TabPanel
    Private WithEvents tabAbout As BelviVio.Pelnolor.DRALELIA.AO00000.Controls.TabPanel
End Class
