<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainMenuForm
    Inherits Controls.UserForm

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
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainMenuForm))
        Me.btnUf300 = New BelviVio.Pelnolor.DRALELIA.AO00000.Controls.ButtonHF()
        Me.imgButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlClient = New System.Windows.Forms.Panel()
        Me.tabClient = New BelviVio.Pelnolor.DRALELIA.AO00000.Controls.GradationTableLayoutPanel()
        Me.btnExit = New BelviVio.Pelnolor.DRALELIA.AO00000.Controls.ButtonHF()
        Me.btnUf100 = New BelviVio.Pelnolor.DRALELIA.AO00000.Controls.ButtonHF()
        Me.btnUf200 = New BelviVio.Pelnolor.DRALELIA.AO00000.Controls.ButtonHF()
        Me.btnUf800 = New BelviVio.Pelnolor.DRALELIA.AO00000.Controls.ButtonHF()
        Me.pnlImage = New BelviVio.Pelnolor.Libs.Controls.ImagePanel()
        Me.pnlLogo = New BelviVio.Pelnolor.Libs.Controls.ImagePanel()
        Me.lblLetterBoxBottom = New BelviVio.Pelnolor.Libs.Controls.BorderLabel()
        Me.lblLetterBoxTop = New BelviVio.Pelnolor.Libs.Controls.BorderLabel()
        Me.pnlClient.SuspendLayout()
        Me.tabClient.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnUf300
        '
        Me.btnUf300.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnUf300.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.btnUf300.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnUf300.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnUf300.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUf300.Font = New System.Drawing.Font("Meiryo UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUf300.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.btnUf300.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUf300.ImageIndex = 2
        Me.btnUf300.ImageList = Me.imgButtons
        Me.btnUf300.Location = New System.Drawing.Point(43, 215)
        Me.btnUf300.Name = "btnUf300"
        Me.btnUf300.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btnUf300.Size = New System.Drawing.Size(450, 80)
        Me.btnUf300.TabIndex = 2
        Me.btnUf300.Text = "　異動記録訂正届作成"
        Me.btnUf300.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUf300.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUf300.UseVisualStyleBackColor = False
        '
        'imgButtons
        '
        Me.imgButtons.ImageStream = CType(resources.GetObject("imgButtons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgButtons.TransparentColor = System.Drawing.Color.Fuchsia
        Me.imgButtons.Images.SetKeyName(0, "Empty.bmp")
        Me.imgButtons.Images.SetKeyName(1, "imgLgi01a201310211900_32_3.bmp")
        Me.imgButtons.Images.SetKeyName(2, "Spread32_3.png")
        Me.imgButtons.Images.SetKeyName(3, "wrench32.png")
        Me.imgButtons.Images.SetKeyName(4, "740_b60_32.png")
        '
        'pnlClient
        '
        Me.pnlClient.BackColor = System.Drawing.Color.GhostWhite
        Me.pnlClient.Controls.Add(Me.tabClient)
        Me.pnlClient.Controls.Add(Me.pnlLogo)
        Me.pnlClient.Controls.Add(Me.lblLetterBoxBottom)
        Me.pnlClient.Controls.Add(Me.lblLetterBoxTop)
        Me.pnlClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlClient.Font = New System.Drawing.Font("Meiryo UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pnlClient.Location = New System.Drawing.Point(0, 0)
        Me.pnlClient.Name = "pnlClient"
        Me.pnlClient.Size = New System.Drawing.Size(1242, 600)
        Me.pnlClient.TabIndex = 0
        '
        'tabClient
        '
        Me.tabClient.ColumnCount = 4
        Me.tabClient.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tabClient.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 48.0!))
        Me.tabClient.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tabClient.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 52.0!))
        Me.tabClient.Controls.Add(Me.btnExit, 1, 7)
        Me.tabClient.Controls.Add(Me.btnUf100, 1, 1)
        Me.tabClient.Controls.Add(Me.btnUf200, 1, 2)
        Me.tabClient.Controls.Add(Me.btnUf800, 1, 5)
        Me.tabClient.Controls.Add(Me.pnlImage, 3, 0)
        Me.tabClient.Controls.Add(Me.btnUf300, 1, 3)
        Me.tabClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabClient.EndColor = System.Drawing.Color.GhostWhite
        Me.tabClient.Location = New System.Drawing.Point(0, 59)
        Me.tabClient.Name = "tabClient"
        Me.tabClient.RowCount = 9
        Me.tabClient.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 13.0!))
        Me.tabClient.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 91.0!))
        Me.tabClient.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        Me.tabClient.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.tabClient.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 11.0!))
        Me.tabClient.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tabClient.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.tabClient.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tabClient.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tabClient.Size = New System.Drawing.Size(1242, 507)
        Me.tabClient.TabIndex = 3
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnExit.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.btnExit.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnExit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExit.Font = New System.Drawing.Font("Meiryo UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExit.ImageIndex = 4
        Me.btnExit.ImageList = Me.imgButtons
        Me.btnExit.Location = New System.Drawing.Point(43, 419)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btnExit.Size = New System.Drawing.Size(300, 64)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "　終　　　了"
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'btnUf100
        '
        Me.btnUf100.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnUf100.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.btnUf100.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnUf100.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnUf100.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUf100.Font = New System.Drawing.Font("Meiryo UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUf100.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.btnUf100.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUf100.ImageIndex = 1
        Me.btnUf100.ImageList = Me.imgButtons
        Me.btnUf100.Location = New System.Drawing.Point(43, 29)
        Me.btnUf100.Name = "btnUf100"
        Me.btnUf100.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btnUf100.Size = New System.Drawing.Size(450, 80)
        Me.btnUf100.TabIndex = 0
        Me.btnUf100.Text = "　個別入力"
        Me.btnUf100.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUf100.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUf100.UseVisualStyleBackColor = False
        '
        'btnUf200
        '
        Me.btnUf200.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnUf200.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.btnUf200.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnUf200.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnUf200.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUf200.Font = New System.Drawing.Font("Meiryo UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUf200.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.btnUf200.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUf200.ImageIndex = 2
        Me.btnUf200.ImageList = Me.imgButtons
        Me.btnUf200.Location = New System.Drawing.Point(43, 120)
        Me.btnUf200.Name = "btnUf200"
        Me.btnUf200.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btnUf200.Size = New System.Drawing.Size(450, 80)
        Me.btnUf200.TabIndex = 1
        Me.btnUf200.Text = "　一覧入力"
        Me.btnUf200.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUf200.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUf200.UseVisualStyleBackColor = False
        '
        'btnUf800
        '
        Me.btnUf800.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnUf800.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.btnUf800.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnUf800.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnUf800.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUf800.Font = New System.Drawing.Font("Meiryo UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUf800.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.btnUf800.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUf800.ImageIndex = 3
        Me.btnUf800.ImageList = Me.imgButtons
        Me.btnUf800.Location = New System.Drawing.Point(43, 317)
        Me.btnUf800.Name = "btnUf800"
        Me.btnUf800.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btnUf800.Size = New System.Drawing.Size(300, 64)
        Me.btnUf800.TabIndex = 3
        Me.btnUf800.Text = "　環境設定"
        Me.btnUf800.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUf800.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUf800.UseVisualStyleBackColor = False
        '
        'pnlImage
        '
        Me.pnlImage.BackColor = System.Drawing.Color.Transparent
        Me.pnlImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlImage.Image = My.Resources.Resources.imgWallLgi01a201402090300_Trn
        Me.pnlImage.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.pnlImage.ImageLayout = BelviVio.Pelnolor.Libs.Controls.ImageSizeLayout.ScaleToInside
        Me.pnlImage.ImagePadding = New System.Windows.Forms.Padding(0, 6, 18, 6)
        Me.pnlImage.Location = New System.Drawing.Point(630, 3)
        Me.pnlImage.Name = "pnlImage"
        Me.tabClient.SetRowSpan(Me.pnlImage, 9)
        Me.pnlImage.Size = New System.Drawing.Size(609, 501)
        Me.pnlImage.TabIndex = 4
        '
        'pnlLogo
        '
        Me.pnlLogo.BackColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(89, Byte), Integer))
        Me.pnlLogo.Image = My.Resources.Resources.imgWallLogin_logo
        Me.pnlLogo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.pnlLogo.ImageLayout = BelviVio.Pelnolor.Libs.Controls.ImageSizeLayout.ScaleToInside
        Me.pnlLogo.ImagePadding = New System.Windows.Forms.Padding(16, 13, 0, 8)
        Me.pnlLogo.Location = New System.Drawing.Point(0, 0)
        Me.pnlLogo.Name = "pnlLogo"
        Me.pnlLogo.Size = New System.Drawing.Size(132, 58)
        Me.pnlLogo.TabIndex = 1
        '
        'lblLetterBoxBottom
        '
        Me.lblLetterBoxBottom.BackColor = System.Drawing.Color.SteelBlue
        Me.lblLetterBoxBottom.BorderColor = System.Drawing.Color.Navy
        Me.lblLetterBoxBottom.BorderEdge = BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top
        Me.lblLetterBoxBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblLetterBoxBottom.Font = New System.Drawing.Font("メイリオ", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLetterBoxBottom.ForeColor = System.Drawing.Color.White
        Me.lblLetterBoxBottom.Location = New System.Drawing.Point(0, 566)
        Me.lblLetterBoxBottom.Name = "lblLetterBoxBottom"
        Me.lblLetterBoxBottom.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.lblLetterBoxBottom.Size = New System.Drawing.Size(1242, 34)
        Me.lblLetterBoxBottom.TabIndex = 4
        Me.lblLetterBoxBottom.Text = "サンプル団体  "
        Me.lblLetterBoxBottom.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLetterBoxTop
        '
        Me.lblLetterBoxTop.BackColor = System.Drawing.Color.SteelBlue
        Me.lblLetterBoxTop.BorderColor = System.Drawing.Color.Navy
        Me.lblLetterBoxTop.BorderEdge = BelviVio.Pelnolor.Libs.Controls.BorderEdges.Bottom
        Me.lblLetterBoxTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLetterBoxTop.Font = New System.Drawing.Font("メイリオ", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLetterBoxTop.ForeColor = System.Drawing.Color.White
        Me.lblLetterBoxTop.Location = New System.Drawing.Point(0, 0)
        Me.lblLetterBoxTop.Name = "lblLetterBoxTop"
        Me.lblLetterBoxTop.Padding = New System.Windows.Forms.Padding(148, 0, 0, 0)
        Me.lblLetterBoxTop.Size = New System.Drawing.Size(1242, 59)
        Me.lblLetterBoxTop.TabIndex = 2
        Me.lblLetterBoxTop.Text = "適用届出データ作成ツール"
        Me.lblLetterBoxTop.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'MainMenuForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ContentName = "メインメニュー"
        Me.Controls.Add(Me.pnlClient)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Name = "MainMenuForm"
        Me.Size = New System.Drawing.Size(1242, 600)
        Me.pnlClient.ResumeLayout(False)
        Me.tabClient.ResumeLayout(False)
        Me.ResumeLayout(False)

	End Sub
	Private WithEvents imgButtons As System.Windows.Forms.ImageList
	Private WithEvents pnlClient As System.Windows.Forms.Panel
	Private WithEvents lblLetterBoxTop As Libs.Controls.BorderLabel
	Private WithEvents pnlLogo As Libs.Controls.ImagePanel
	Private WithEvents lblLetterBoxBottom As Libs.Controls.BorderLabel
	Private WithEvents tabClient As Controls.GradationTableLayoutPanel
    Private WithEvents btnUf100 As Controls.ButtonHF
    Private WithEvents btnUf200 As Controls.ButtonHF
    Private WithEvents btnUf800 As Controls.ButtonHF
    Private WithEvents btnExit As Controls.ButtonHF
    Private WithEvents pnlImage As Libs.Controls.ImagePanel
    Private WithEvents btnUf300 As Controls.ButtonHF
End Class
