<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FileImportDialog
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DfcStdColors1 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors2 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors3 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DtpCellInfo1 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo21 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo22 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo23 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo24 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo25 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo26 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo27 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo28 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo29 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo30 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo31 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo33 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo34 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DfcStdColors4 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors5 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DtpCellInfo2 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo3 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo4 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo5 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo6 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo7 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo8 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo9 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo10 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo11 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo12 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo13 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo14 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo15 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo16 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo17 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo18 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Me.btnOK = New BelviVio.Pelnolor.Libs.Controls.PelnolorFlatButton()
        Me.btnCancel = New BelviVio.Pelnolor.Libs.Controls.PelnolorFlatButton()
        Me.pnlClient = New System.Windows.Forms.Panel()
        Me.btnConfirm = New BelviVio.Pelnolor.Libs.Controls.PelnolorFlatButton()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.dtpFileInfo = New BelviVio.Pelnolor.Libs.Controls.DrawTablePanel()
        Me.txtTdkdDataPath = New BelviVio.Pelnolor.Libs.Controls.PelnolorTextBox()
        Me.btnBrowse = New BelviVio.Pelnolor.Libs.Controls.PelnolorFlatButton()
        Me.chkClearData = New System.Windows.Forms.CheckBox()
        Me.dtpTdkdSummary = New BelviVio.Pelnolor.Libs.Controls.DrawTablePanel()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.pnlClient.SuspendLayout()
        Me.dtpFileInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.btnOK.CaptionText = "取込"
        DfcStdColors1.NormalBackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.btnOK.DfcStdColors = DfcStdColors1
        Me.btnOK.Location = New System.Drawing.Point(598, 442)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(91, 32)
        Me.btnOK.TabIndex = 3
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.CaptionText = "キャンセル"
        Me.btnCancel.DfcStdColors = DfcStdColors2
        Me.btnCancel.Location = New System.Drawing.Point(695, 442)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(91, 32)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'pnlClient
        '
        Me.pnlClient.BackColor = System.Drawing.Color.White
        Me.pnlClient.Controls.Add(Me.btnConfirm)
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
        'btnConfirm
        '
        Me.btnConfirm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConfirm.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.btnConfirm.CaptionText = "確認"
        DfcStdColors3.NormalBackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.btnConfirm.DfcStdColors = DfcStdColors3
        Me.btnConfirm.Location = New System.Drawing.Point(501, 442)
        Me.btnConfirm.Name = "btnConfirm"
        Me.btnConfirm.Size = New System.Drawing.Size(91, 32)
        Me.btnConfirm.TabIndex = 2
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.Font = New System.Drawing.Font("メイリオ", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Crimson
        Me.lblTitle.Location = New System.Drawing.Point(568, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(224, 44)
        Me.lblTitle.TabIndex = 5
        Me.lblTitle.Text = "ファイル取込"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblTitle.UseCompatibleTextRendering = True
        '
        'dtpFileInfo
        '
        Me.dtpFileInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFileInfo.BorderColor = System.Drawing.Color.Silver
        DtpCellInfo1.BackColor = System.Drawing.Color.SaddleBrown
        DtpCellInfo1.BorderEdge = CType((((Libs.Controls.BorderEdges.Top Or Libs.Controls.BorderEdges.Left) _
            Or Libs.Controls.BorderEdges.Bottom) _
            Or Libs.Controls.BorderEdges.Right), Libs.Controls.BorderEdges)
        DtpCellInfo1.ForeColor = System.Drawing.Color.White
        DtpCellInfo1.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        DtpCellInfo1.Text = "ファイル情報"
        DtpCellInfo21.BackColor = System.Drawing.Color.LavenderBlush
        DtpCellInfo21.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 1)
        DtpCellInfo21.Key = "#"
        DtpCellInfo21.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        DtpCellInfo21.Text = "取込ファイル"
        DtpCellInfo21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo22.BackColor = System.Drawing.Color.LavenderBlush
        DtpCellInfo22.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 2)
        DtpCellInfo22.Key = "#"
        DtpCellInfo22.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        DtpCellInfo22.Text = "取込方法"
        DtpCellInfo22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo23.BackColor = System.Drawing.Color.LavenderBlush
        DtpCellInfo23.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 3)
        DtpCellInfo23.Key = "#"
        DtpCellInfo23.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        DtpCellInfo23.Text = "事業所番号"
        DtpCellInfo23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo24.BackColor = System.Drawing.Color.LavenderBlush
        DtpCellInfo24.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(3, 3)
        DtpCellInfo24.Key = "#"
        DtpCellInfo24.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        DtpCellInfo24.Text = "識別番号"
        DtpCellInfo24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo25.BackColor = System.Drawing.Color.LavenderBlush
        DtpCellInfo25.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 4)
        DtpCellInfo25.Key = "#"
        DtpCellInfo25.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        DtpCellInfo25.Text = "作成日"
        DtpCellInfo25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo26.BackColor = System.Drawing.Color.LavenderBlush
        DtpCellInfo26.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(3, 4)
        DtpCellInfo26.Key = "#"
        DtpCellInfo26.Padding = New System.Windows.Forms.Padding(0, 0, 8, 1)
        DtpCellInfo26.Text = "第２年金取扱有無"
        DtpCellInfo26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo27.BackColor = System.Drawing.Color.Snow
        DtpCellInfo27.BorderEdge = CType((((Libs.Controls.BorderEdges.Top Or Libs.Controls.BorderEdges.Left) _
            Or Libs.Controls.BorderEdges.Bottom) _
            Or Libs.Controls.BorderEdges.Right), Libs.Controls.BorderEdges)
        DtpCellInfo27.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 1)
        DtpCellInfo27.ColumnSpan = 5
        DtpCellInfo27.Padding = New System.Windows.Forms.Padding(6, 0, 11, 1)
        DtpCellInfo27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        DtpCellInfo28.BackColor = System.Drawing.Color.Snow
        DtpCellInfo28.BorderEdge = CType((((Libs.Controls.BorderEdges.Top Or Libs.Controls.BorderEdges.Left) _
            Or Libs.Controls.BorderEdges.Bottom) _
            Or Libs.Controls.BorderEdges.Right), Libs.Controls.BorderEdges)
        DtpCellInfo28.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 2)
        DtpCellInfo28.ColumnSpan = 5
        DtpCellInfo28.Padding = New System.Windows.Forms.Padding(6, 0, 11, 1)
        DtpCellInfo28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        DtpCellInfo29.BackColor = System.Drawing.Color.Snow
        DtpCellInfo29.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 3)
        DtpCellInfo29.ColumnSpan = 2
        DtpCellInfo29.Key = "$JgyoNo"
        DtpCellInfo29.Padding = New System.Windows.Forms.Padding(6, 0, 11, 1)
        DtpCellInfo29.Text = "1234567"
        DtpCellInfo29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo30.BackColor = System.Drawing.Color.Snow
        DtpCellInfo30.BorderEdge = CType((((Libs.Controls.BorderEdges.Top Or Libs.Controls.BorderEdges.Left) _
            Or Libs.Controls.BorderEdges.Bottom) _
            Or Libs.Controls.BorderEdges.Right), Libs.Controls.BorderEdges)
        DtpCellInfo30.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(4, 3)
        DtpCellInfo30.ColumnSpan = 2
        DtpCellInfo30.Key = "$IdentNo"
        DtpCellInfo30.Padding = New System.Windows.Forms.Padding(6, 0, 11, 1)
        DtpCellInfo30.Text = "12345"
        DtpCellInfo30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo31.BackColor = System.Drawing.Color.Snow
        DtpCellInfo31.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 4)
        DtpCellInfo31.ColumnSpan = 2
        DtpCellInfo31.Key = "$CreateDate"
        DtpCellInfo31.Padding = New System.Windows.Forms.Padding(6, 0, 11, 1)
        DtpCellInfo31.Text = "2017年  3月 16日"
        DtpCellInfo31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo33.BackColor = System.Drawing.Color.Snow
        DtpCellInfo33.BorderEdge = CType((((Libs.Controls.BorderEdges.Top Or Libs.Controls.BorderEdges.Left) _
            Or Libs.Controls.BorderEdges.Bottom) _
            Or Libs.Controls.BorderEdges.Right), Libs.Controls.BorderEdges)
        DtpCellInfo33.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(4, 4)
        DtpCellInfo33.ColumnSpan = 2
        DtpCellInfo33.Key = "$UseN2"
        DtpCellInfo33.Padding = New System.Windows.Forms.Padding(6, 0, 11, 1)
        DtpCellInfo33.Text = "有"
        DtpCellInfo33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo34.BorderEdge = Libs.Controls.BorderEdges.Top
        DtpCellInfo34.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 5)
        DtpCellInfo34.ColumnSpan = 6
        DtpCellInfo34.Key = "-"
        Me.dtpFileInfo.CellInfos.AddRange(New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo() {DtpCellInfo1, DtpCellInfo21, DtpCellInfo22, DtpCellInfo23, DtpCellInfo24, DtpCellInfo25, DtpCellInfo26, DtpCellInfo27, DtpCellInfo28, DtpCellInfo29, DtpCellInfo30, DtpCellInfo31, DtpCellInfo33, DtpCellInfo34})
        Me.dtpFileInfo.ColumnCount = 6
        Me.dtpFileInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.dtpFileInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.dtpFileInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.dtpFileInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.dtpFileInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.dtpFileInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.dtpFileInfo.Controls.Add(Me.txtTdkdDataPath, 1, 1)
        Me.dtpFileInfo.Controls.Add(Me.btnBrowse, 5, 1)
        Me.dtpFileInfo.Controls.Add(Me.chkClearData, 1, 2)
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
        'txtTdkdDataPath
        '
        Me.dtpFileInfo.SetColumnSpan(Me.txtTdkdDataPath, 4)
        Me.txtTdkdDataPath.DfcStdColors = DfcStdColors4
        Me.txtTdkdDataPath.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTdkdDataPath.Location = New System.Drawing.Point(145, 29)
        Me.txtTdkdDataPath.Margin = New System.Windows.Forms.Padding(5, 4, 0, 0)
        Me.txtTdkdDataPath.MaxLength = 260
        Me.txtTdkdDataPath.Name = "txtTdkdDataPath"
        Me.txtTdkdDataPath.Size = New System.Drawing.Size(591, 27)
        Me.txtTdkdDataPath.TabIndex = 0
        Me.txtTdkdDataPath.Text = "D:\wk"
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.CaptionText = "..."
        Me.btnBrowse.DfcStdColors = DfcStdColors5
        Me.btnBrowse.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btnBrowse.Location = New System.Drawing.Point(740, 29)
        Me.btnBrowse.Margin = New System.Windows.Forms.Padding(0, 4, 4, 0)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(30, 27)
        Me.btnBrowse.TabIndex = 1
        Me.btnBrowse.TabStop = False
        '
        'chkClearData
        '
        Me.chkClearData.AutoSize = True
        Me.chkClearData.BackColor = System.Drawing.Color.Snow
        Me.chkClearData.Checked = True
        Me.chkClearData.CheckState = System.Windows.Forms.CheckState.Checked
        Me.dtpFileInfo.SetColumnSpan(Me.chkClearData, 3)
        Me.chkClearData.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.chkClearData.Location = New System.Drawing.Point(149, 65)
        Me.chkClearData.Margin = New System.Windows.Forms.Padding(9, 6, 0, 0)
        Me.chkClearData.Name = "chkClearData"
        Me.chkClearData.Size = New System.Drawing.Size(241, 23)
        Me.chkClearData.TabIndex = 2
        Me.chkClearData.TabStop = False
        Me.chkClearData.Text = "現在のデータを削除してから取り込む"
        Me.chkClearData.UseVisualStyleBackColor = False
        '
        'dtpTdkdSummary
        '
        Me.dtpTdkdSummary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpTdkdSummary.BorderColor = System.Drawing.Color.Silver
        DtpCellInfo2.BackColor = System.Drawing.Color.SaddleBrown
        DtpCellInfo2.BorderEdge = CType((((Libs.Controls.BorderEdges.Top Or Libs.Controls.BorderEdges.Left) _
            Or Libs.Controls.BorderEdges.Bottom) _
            Or Libs.Controls.BorderEdges.Right), Libs.Controls.BorderEdges)
        DtpCellInfo2.ForeColor = System.Drawing.Color.White
        DtpCellInfo2.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        DtpCellInfo2.Text = "届出総件数"
        DtpCellInfo3.BackColor = System.Drawing.Color.LavenderBlush
        DtpCellInfo3.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 1)
        DtpCellInfo3.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        DtpCellInfo3.Text = "資格取得届"
        DtpCellInfo3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo4.BackColor = System.Drawing.Color.Snow
        DtpCellInfo4.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 1)
        DtpCellInfo4.ColumnSpan = 2
        DtpCellInfo4.Key = "$A10"
        DtpCellInfo4.Padding = New System.Windows.Forms.Padding(0, 0, 11, 1)
        DtpCellInfo4.Text = "件"
        DtpCellInfo4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo5.BackColor = System.Drawing.Color.LavenderBlush
        DtpCellInfo5.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 2)
        DtpCellInfo5.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        DtpCellInfo5.Text = "資格喪失届"
        DtpCellInfo5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo6.BackColor = System.Drawing.Color.Snow
        DtpCellInfo6.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 2)
        DtpCellInfo6.ColumnSpan = 2
        DtpCellInfo6.Key = "$A40"
        DtpCellInfo6.Padding = New System.Windows.Forms.Padding(0, 0, 11, 1)
        DtpCellInfo6.Text = "件"
        DtpCellInfo6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo7.BackColor = System.Drawing.Color.LavenderBlush
        DtpCellInfo7.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(3, 1)
        DtpCellInfo7.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        DtpCellInfo7.Text = "拠出開始届"
        DtpCellInfo7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo7.WordWrap = True
        DtpCellInfo8.BackColor = System.Drawing.Color.Snow
        DtpCellInfo8.BorderEdge = CType((((Libs.Controls.BorderEdges.Top Or Libs.Controls.BorderEdges.Left) _
            Or Libs.Controls.BorderEdges.Bottom) _
            Or Libs.Controls.BorderEdges.Right), Libs.Controls.BorderEdges)
        DtpCellInfo8.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(4, 1)
        DtpCellInfo8.ColumnSpan = 2
        DtpCellInfo8.Key = "$A31"
        DtpCellInfo8.Padding = New System.Windows.Forms.Padding(0, 0, 11, 1)
        DtpCellInfo8.Text = "件"
        DtpCellInfo8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo9.BackColor = System.Drawing.Color.LavenderBlush
        DtpCellInfo9.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(3, 2)
        DtpCellInfo9.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        DtpCellInfo9.Text = "基準給与届"
        DtpCellInfo9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo10.BackColor = System.Drawing.Color.Snow
        DtpCellInfo10.BorderEdge = CType((((Libs.Controls.BorderEdges.Top Or Libs.Controls.BorderEdges.Left) _
            Or Libs.Controls.BorderEdges.Bottom) _
            Or Libs.Controls.BorderEdges.Right), Libs.Controls.BorderEdges)
        DtpCellInfo10.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(4, 2)
        DtpCellInfo10.ColumnSpan = 2
        DtpCellInfo10.Key = "$A32"
        DtpCellInfo10.Padding = New System.Windows.Forms.Padding(0, 0, 11, 1)
        DtpCellInfo10.Text = "件"
        DtpCellInfo10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo11.BackColor = System.Drawing.Color.LavenderBlush
        DtpCellInfo11.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 3)
        DtpCellInfo11.Key = "#"
        DtpCellInfo11.Padding = New System.Windows.Forms.Padding(0, 0, 8, 1)
        DtpCellInfo11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo12.BackColor = System.Drawing.Color.Snow
        DtpCellInfo12.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 3)
        DtpCellInfo12.ColumnSpan = 2
        DtpCellInfo12.Padding = New System.Windows.Forms.Padding(0, 0, 11, 1)
        DtpCellInfo12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo13.BackColor = System.Drawing.Color.LavenderBlush
        DtpCellInfo13.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(3, 3)
        DtpCellInfo13.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        DtpCellInfo13.Text = "基本情報変更届"
        DtpCellInfo13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo14.BackColor = System.Drawing.Color.Snow
        DtpCellInfo14.BorderEdge = CType((((Libs.Controls.BorderEdges.Top Or Libs.Controls.BorderEdges.Left) _
            Or Libs.Controls.BorderEdges.Bottom) _
            Or Libs.Controls.BorderEdges.Right), Libs.Controls.BorderEdges)
        DtpCellInfo14.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(4, 3)
        DtpCellInfo14.ColumnSpan = 2
        DtpCellInfo14.Key = "$A20"
        DtpCellInfo14.Padding = New System.Windows.Forms.Padding(0, 0, 11, 1)
        DtpCellInfo14.Text = "件"
        DtpCellInfo14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo15.BackColor = System.Drawing.Color.Empty
        DtpCellInfo15.BorderEdge = Libs.Controls.BorderEdges.Top
        DtpCellInfo15.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 4)
        DtpCellInfo15.ColumnSpan = 6
        DtpCellInfo15.Key = "-"
        DtpCellInfo16.BackColor = System.Drawing.Color.LavenderBlush
        DtpCellInfo16.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(3, 5)
        DtpCellInfo16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DtpCellInfo16.Padding = New System.Windows.Forms.Padding(0, 0, 6, 1)
        DtpCellInfo16.Text = "届書合計"
        DtpCellInfo16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo17.BackColor = System.Drawing.Color.Snow
        DtpCellInfo17.BorderEdge = CType((((Libs.Controls.BorderEdges.Top Or Libs.Controls.BorderEdges.Left) _
            Or Libs.Controls.BorderEdges.Bottom) _
            Or Libs.Controls.BorderEdges.Right), Libs.Controls.BorderEdges)
        DtpCellInfo17.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(4, 5)
        DtpCellInfo17.ColumnSpan = 2
        DtpCellInfo17.Key = "$Total"
        DtpCellInfo17.Padding = New System.Windows.Forms.Padding(0, 0, 11, 1)
        DtpCellInfo17.Text = "件"
        DtpCellInfo17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        DtpCellInfo18.BorderEdge = Libs.Controls.BorderEdges.Top
        DtpCellInfo18.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(3, 6)
        DtpCellInfo18.ColumnSpan = 3
        DtpCellInfo18.Key = "-"
        Me.dtpTdkdSummary.CellInfos.AddRange(New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo() {DtpCellInfo2, DtpCellInfo3, DtpCellInfo4, DtpCellInfo5, DtpCellInfo6, DtpCellInfo7, DtpCellInfo8, DtpCellInfo9, DtpCellInfo10, DtpCellInfo11, DtpCellInfo12, DtpCellInfo13, DtpCellInfo14, DtpCellInfo15, DtpCellInfo16, DtpCellInfo17, DtpCellInfo18})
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
        'dlgOpen
        '
        Me.dlgOpen.Filter = "適用届出データ|*.csv"
        Me.dlgOpen.Title = "適用届出データの指定"
        '
        'FileImportDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(798, 486)
        Me.Controls.Add(Me.pnlClient)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(640, 500)
        Me.Name = "FileImportDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ファイル取込"
        Me.pnlClient.ResumeLayout(False)
        Me.dtpFileInfo.ResumeLayout(False)
        Me.dtpFileInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Private WithEvents pnlClient As System.Windows.Forms.Panel
    Private WithEvents dtpFileInfo As BelviVio.Pelnolor.Libs.Controls.DrawTablePanel
    Private WithEvents txtTdkdDataPath As BelviVio.Pelnolor.Libs.Controls.PelnolorTextBox
    Private WithEvents btnBrowse As BelviVio.Pelnolor.Libs.Controls.PelnolorFlatButton
    Private WithEvents chkClearData As System.Windows.Forms.CheckBox
    Private WithEvents dtpTdkdSummary As BelviVio.Pelnolor.Libs.Controls.DrawTablePanel
    Private WithEvents lblTitle As System.Windows.Forms.Label
    Private WithEvents btnConfirm As BelviVio.Pelnolor.Libs.Controls.PelnolorFlatButton
    Private WithEvents btnOK As BelviVio.Pelnolor.Libs.Controls.PelnolorFlatButton
    Private WithEvents btnCancel As BelviVio.Pelnolor.Libs.Controls.PelnolorFlatButton
End Class
