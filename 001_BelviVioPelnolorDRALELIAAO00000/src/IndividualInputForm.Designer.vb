<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IndividualInputForm
    Inherits Controls.UserForm

    'UserControl は、Dispose を上書きしてコンポーネント一覧をクリーンアップします。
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
        Dim DtpCellInfo19 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Me.lblTitle_l = New System.Windows.Forms.Label()
        Me.lblIndicator = New System.Windows.Forms.Label()
        Me.pnlClient = New BelviVio.Pelnolor.Libs.Controls.ManualScrollPanel()
        Me.dtpTdkd = New BelviVio.Pelnolor.Libs.Controls.DrawTablePanel()
        Me.ctbN1IdouJiyu = New BelviVio.Pelnolor.Libs.Controls.NLCodeTextBox()
        Me.ctbN2IdouJiyu = New BelviVio.Pelnolor.Libs.Controls.NLCodeTextBox()
        Me.numKnyuNo = New BelviVio.Pelnolor.Libs.Controls.PelnolorNumericTextBox()
        Me.numKisoNenNo = New BelviVio.Pelnolor.Libs.Controls.PelnolorNumericTextBox()
        Me.txtSimeiKn = New BelviVio.Pelnolor.Libs.Controls.PelnolorMaxBytesTextBox()
        Me.txtSimeiKj = New BelviVio.Pelnolor.Libs.Controls.PelnolorMaxBytesTextBox()
        Me.numBirthYmd = New BelviVio.Pelnolor.Libs.Controls.PelnolorNumericTextBox()
        Me.ctbSex = New BelviVio.Pelnolor.Libs.Controls.NLCodeTextBox()
        Me.numIdouYmd = New BelviVio.Pelnolor.Libs.Controls.PelnolorNumericTextBox()
        Me.numN1BaseKyuyo = New BelviVio.Pelnolor.Libs.Controls.PelnolorNumericTextBox()
        Me.ctbKyojuKbn = New BelviVio.Pelnolor.Libs.Controls.NLCodeTextBox()
        Me.txtPostalCode = New BelviVio.Pelnolor.Libs.Controls.PelnolorTextBox()
        Me.txtAddrKn = New BelviVio.Pelnolor.Libs.Controls.PelnolorMaxBytesTextBox()
        Me.txtAddrKj = New BelviVio.Pelnolor.Libs.Controls.PelnolorMaxBytesTextBox()
        Me.txtTelNo = New BelviVio.Pelnolor.Libs.Controls.PelnolorMaxBytesTextBox()
        Me.txtEmail = New BelviVio.Pelnolor.Libs.Controls.PelnolorMaxBytesTextBox()
        Me.lblBottomBorder_l = New BelviVio.Pelnolor.Libs.Controls.BorderLabel()
        Me.tbStandard = New BelviVio.Pelnolor.Libs.Controls.ToolStripEx()
        Me.btnStdBack = New System.Windows.Forms.ToolStripButton()
        Me.btnStdZ00 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnStdRegist = New System.Windows.Forms.ToolStripButton()
        Me.btnStdZ90 = New System.Windows.Forms.ToolStripSeparator()
        Me.pnlClient.SuspendLayout()
        Me.dtpTdkd.SuspendLayout()
        Me.tbStandard.SuspendLayout()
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
        Me.lblTitle_l.Text = "個別入力"
        Me.lblTitle_l.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblTitle_l.UseCompatibleTextRendering = True
        '
        'lblIndicator
        '
        Me.lblIndicator.AutoSize = True
        Me.lblIndicator.Font = New System.Drawing.Font("Meiryo UI", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblIndicator.Location = New System.Drawing.Point(15, 25)
        Me.lblIndicator.Name = "lblIndicator"
        Me.lblIndicator.Size = New System.Drawing.Size(39, 19)
        Me.lblIndicator.TabIndex = 3
        Me.lblIndicator.Text = "追加"
        '
        'pnlClient
        '
        Me.pnlClient.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlClient.AutoScrollControlIntoView = True
        Me.pnlClient.Controls.Add(Me.dtpTdkd)
        Me.pnlClient.Font = New System.Drawing.Font("Meiryo UI", 11.25!)
        Me.pnlClient.Location = New System.Drawing.Point(15, 55)
        Me.pnlClient.Name = "pnlClient"
        Me.pnlClient.Size = New System.Drawing.Size(1212, 427)
        Me.pnlClient.TabIndex = 0
        '
        'dtpTdkd
        '
        Me.dtpTdkd.BorderColor = System.Drawing.Color.Silver
        DtpCellInfo1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo1.Key = "#n1_idou_jiyu"
        DtpCellInfo1.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo1.Text = "第１年金異動事由"
        DtpCellInfo1.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo2.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(2, 0)
        DtpCellInfo2.Key = "#n2_idou_jiyu"
        DtpCellInfo2.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo2.Text = "第２年金異動事由"
        DtpCellInfo2.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo3.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo3.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 1)
        DtpCellInfo3.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo3.Text = "届書名称"
        DtpCellInfo3.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo4.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo4.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 2)
        DtpCellInfo4.Key = "#knyu_no"
        DtpCellInfo4.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo4.Text = "加入者番号"
        DtpCellInfo4.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo5.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo5.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(2, 2)
        DtpCellInfo5.Key = "#kiso_nen_no"
        DtpCellInfo5.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo5.Text = "基礎年金番号"
        DtpCellInfo5.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo6.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo6.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 3)
        DtpCellInfo6.Key = "#simei_kn"
        DtpCellInfo6.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo6.Text = "氏名(カナ)"
        DtpCellInfo6.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo7.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo7.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(2, 3)
        DtpCellInfo7.Key = "#simei_kj"
        DtpCellInfo7.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo7.Text = "氏名(漢字)"
        DtpCellInfo7.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo8.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo8.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 4)
        DtpCellInfo8.Key = "#birth_ymd"
        DtpCellInfo8.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo8.Text = "生年月日"
        DtpCellInfo8.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo9.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo9.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(2, 4)
        DtpCellInfo9.Key = "#sex"
        DtpCellInfo9.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo9.Text = "性別"
        DtpCellInfo9.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo10.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo10.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 5)
        DtpCellInfo10.Key = "#idou_ymd"
        DtpCellInfo10.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo10.Text = "異動年月日"
        DtpCellInfo10.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo11.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo11.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(2, 5)
        DtpCellInfo11.Key = "#n1_base_kyuyo"
        DtpCellInfo11.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo11.Text = "第１基準給与"
        DtpCellInfo11.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo12.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo12.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 6)
        DtpCellInfo12.Key = "#kyoju_kbn"
        DtpCellInfo12.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo12.Text = "居住区分"
        DtpCellInfo12.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo13.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo13.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(2, 6)
        DtpCellInfo13.Key = "#postal_code"
        DtpCellInfo13.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo13.Text = "郵便番号"
        DtpCellInfo13.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo14.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo14.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 7)
        DtpCellInfo14.Key = "#addr_kn"
        DtpCellInfo14.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo14.Text = "住所(カナ)"
        DtpCellInfo14.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo15.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo15.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 8)
        DtpCellInfo15.Key = "#addr_kj"
        DtpCellInfo15.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo15.Text = "住所(漢字)"
        DtpCellInfo15.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo16.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo16.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 9)
        DtpCellInfo16.Key = "#tel_no"
        DtpCellInfo16.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo16.Text = "電話番号"
        DtpCellInfo16.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo17.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo17.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(2, 9)
        DtpCellInfo17.Key = "#email"
        DtpCellInfo17.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo17.Text = "メールアドレス"
        DtpCellInfo17.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo18.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        DtpCellInfo18.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 1)
        DtpCellInfo18.ColumnSpan = 3
        DtpCellInfo18.Key = "TdkdClsName"
        DtpCellInfo18.Padding = New System.Windows.Forms.Padding(6, 5, 0, 0)
        DtpCellInfo19.BorderEdge = BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top
        DtpCellInfo19.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 10)
        DtpCellInfo19.ColumnSpan = 4
        DtpCellInfo19.Key = "-"
        Me.dtpTdkd.CellInfos.AddRange(New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo() {DtpCellInfo1, DtpCellInfo2, DtpCellInfo3, DtpCellInfo4, DtpCellInfo5, DtpCellInfo6, DtpCellInfo7, DtpCellInfo8, DtpCellInfo9, DtpCellInfo10, DtpCellInfo11, DtpCellInfo12, DtpCellInfo13, DtpCellInfo14, DtpCellInfo15, DtpCellInfo16, DtpCellInfo17, DtpCellInfo18, DtpCellInfo19})
        Me.dtpTdkd.ColumnCount = 4
        Me.dtpTdkd.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.dtpTdkd.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 480.0!))
        Me.dtpTdkd.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.dtpTdkd.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.dtpTdkd.Controls.Add(Me.ctbN1IdouJiyu, 1, 0)
        Me.dtpTdkd.Controls.Add(Me.ctbN2IdouJiyu, 3, 0)
        Me.dtpTdkd.Controls.Add(Me.numKnyuNo, 1, 2)
        Me.dtpTdkd.Controls.Add(Me.numKisoNenNo, 3, 2)
        Me.dtpTdkd.Controls.Add(Me.txtSimeiKn, 1, 3)
        Me.dtpTdkd.Controls.Add(Me.txtSimeiKj, 3, 3)
        Me.dtpTdkd.Controls.Add(Me.numBirthYmd, 1, 4)
        Me.dtpTdkd.Controls.Add(Me.ctbSex, 3, 4)
        Me.dtpTdkd.Controls.Add(Me.numIdouYmd, 1, 5)
        Me.dtpTdkd.Controls.Add(Me.numN1BaseKyuyo, 3, 5)
        Me.dtpTdkd.Controls.Add(Me.ctbKyojuKbn, 1, 6)
        Me.dtpTdkd.Controls.Add(Me.txtPostalCode, 3, 6)
        Me.dtpTdkd.Controls.Add(Me.txtAddrKn, 1, 7)
        Me.dtpTdkd.Controls.Add(Me.txtAddrKj, 1, 8)
        Me.dtpTdkd.Controls.Add(Me.txtTelNo, 1, 9)
        Me.dtpTdkd.Controls.Add(Me.txtEmail, 3, 9)
        Me.dtpTdkd.Dock = System.Windows.Forms.DockStyle.Top
        Me.dtpTdkd.Location = New System.Drawing.Point(0, 0)
        Me.dtpTdkd.Name = "dtpTdkd"
        Me.dtpTdkd.RowCount = 11
        Me.dtpTdkd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpTdkd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpTdkd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpTdkd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpTdkd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpTdkd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpTdkd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpTdkd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpTdkd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpTdkd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpTdkd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.dtpTdkd.SetColumnSpan(Me.txtAddrKn, 3)
        Me.dtpTdkd.SetColumnSpan(Me.txtAddrKj, 3)
        Me.dtpTdkd.Size = New System.Drawing.Size(1212, 350)
        Me.dtpTdkd.TabIndex = 0
        '
        'ctbN1IdouJiyu
        '
        Me.ctbN1IdouJiyu.CodeLength = 2
        Me.ctbN1IdouJiyu.CustomDraw = True
        Me.ctbN1IdouJiyu.Location = New System.Drawing.Point(157, 5)
        Me.ctbN1IdouJiyu.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.ctbN1IdouJiyu.Name = "ctbN1IdouJiyu"
        Me.ctbN1IdouJiyu.Size = New System.Drawing.Size(260, 27)
        Me.ctbN1IdouJiyu.TabIndex = 0
        '
        'ctbN2IdouJiyu
        '
        Me.ctbN2IdouJiyu.CodeLength = 2
        Me.ctbN2IdouJiyu.CustomDraw = True
        Me.ctbN2IdouJiyu.Location = New System.Drawing.Point(789, 5)
        Me.ctbN2IdouJiyu.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.ctbN2IdouJiyu.Name = "ctbN2IdouJiyu"
        Me.ctbN2IdouJiyu.Size = New System.Drawing.Size(260, 27)
        Me.ctbN2IdouJiyu.TabIndex = 1
        '
        'numKnyuNo
        '
        Me.numKnyuNo.MaxLength = 10
        Me.numKnyuNo.Location = New System.Drawing.Point(157, 73)
        Me.numKnyuNo.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.numKnyuNo.Name = "numKnyuNo"
        Me.numKnyuNo.Size = New System.Drawing.Size(110, 27)
        Me.numKnyuNo.TabIndex = 2
        '
        'numKisoNenNo
        '
        Me.numKisoNenNo.MaxLength = 10
        Me.numKisoNenNo.Location = New System.Drawing.Point(789, 73)
        Me.numKisoNenNo.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.numKisoNenNo.Name = "numKisoNenNo"
        Me.numKisoNenNo.Size = New System.Drawing.Size(110, 27)
        Me.numKisoNenNo.TabIndex = 3
        '
        'txtSimeiKn
        '
        Me.txtSimeiKn.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtSimeiKn.MaxByteLength = 40
        Me.txtSimeiKn.Location = New System.Drawing.Point(157, 107)
        Me.txtSimeiKn.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.txtSimeiKn.Name = "txtSimeiKn"
        Me.txtSimeiKn.Size = New System.Drawing.Size(400, 27)
        Me.txtSimeiKn.TabIndex = 4
        '
        'txtSimeiKj
        '
        Me.txtSimeiKj.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSimeiKj.MaxByteLength = 80
        Me.txtSimeiKj.Location = New System.Drawing.Point(789, 107)
        Me.txtSimeiKj.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.txtSimeiKj.Name = "txtSimeiKj"
        Me.txtSimeiKj.Size = New System.Drawing.Size(400, 27)
        Me.txtSimeiKj.TabIndex = 5
        '
        'numBirthYmd
        '
        Me.numBirthYmd.MaxLength = 8
        Me.numBirthYmd.Location = New System.Drawing.Point(157, 141)
        Me.numBirthYmd.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.numBirthYmd.Name = "numBirthYmd"
        Me.numBirthYmd.Size = New System.Drawing.Size(90, 27)
        Me.numBirthYmd.TabIndex = 6
        '
        'ctbSex
        '
        Me.ctbSex.Location = New System.Drawing.Point(789, 141)
        Me.ctbSex.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.ctbSex.Name = "ctbSex"
        Me.ctbSex.Size = New System.Drawing.Size(120, 27)
        Me.ctbSex.TabIndex = 7
        '
        'numIdouYmd
        '
        Me.numIdouYmd.MaxLength = 8
        Me.numIdouYmd.Location = New System.Drawing.Point(157, 175)
        Me.numIdouYmd.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.numIdouYmd.Name = "numIdouYmd"
        Me.numIdouYmd.Size = New System.Drawing.Size(90, 27)
        Me.numIdouYmd.TabIndex = 8
        '
        'numN1BaseKyuyo
        '
        Me.numN1BaseKyuyo.MaxLength = 7
        Me.numN1BaseKyuyo.Location = New System.Drawing.Point(789, 175)
        Me.numN1BaseKyuyo.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.numN1BaseKyuyo.Name = "numN1BaseKyuyo"
        Me.numN1BaseKyuyo.Size = New System.Drawing.Size(80, 27)
        Me.numN1BaseKyuyo.TabIndex = 9
        '
        'ctbKyojuKbn
        '
        Me.ctbKyojuKbn.Location = New System.Drawing.Point(157, 209)
        Me.ctbKyojuKbn.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.ctbKyojuKbn.Name = "ctbKyojuKbn"
        Me.ctbKyojuKbn.Size = New System.Drawing.Size(120, 27)
        Me.ctbKyojuKbn.TabIndex = 10
        '
        'txtPostalCode
        '
        Me.txtPostalCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPostalCode.MaxLength = 7
        Me.txtPostalCode.Location = New System.Drawing.Point(789, 209)
        Me.txtPostalCode.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.Size = New System.Drawing.Size(80, 27)
        Me.txtPostalCode.TabIndex = 11
        '
        'txtAddrKn
        '
        Me.txtAddrKn.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtAddrKn.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtAddrKn.MaxByteLength = 240
        Me.txtAddrKn.Location = New System.Drawing.Point(157, 243)
        Me.txtAddrKn.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.txtAddrKn.Name = "txtAddrKn"
        Me.txtAddrKn.Size = New System.Drawing.Size(1031, 27)
        Me.txtAddrKn.TabIndex = 12
        '
        'txtAddrKj
        '
        Me.txtAddrKj.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtAddrKj.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtAddrKj.MaxByteLength = 240
        Me.txtAddrKj.Location = New System.Drawing.Point(157, 277)
        Me.txtAddrKj.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.txtAddrKj.Name = "txtAddrKj"
        Me.txtAddrKj.Size = New System.Drawing.Size(1031, 27)
        Me.txtAddrKj.TabIndex = 13
        '
        'txtTelNo
        '
        Me.txtTelNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTelNo.MaxByteLength = 20
        Me.txtTelNo.Location = New System.Drawing.Point(157, 311)
        Me.txtTelNo.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.txtTelNo.Name = "txtTelNo"
        Me.txtTelNo.Size = New System.Drawing.Size(200, 27)
        Me.txtTelNo.TabIndex = 14
        '
        'txtEmail
        '
        Me.txtEmail.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEmail.MaxByteLength = 80
        Me.txtEmail.Location = New System.Drawing.Point(789, 311)
        Me.txtEmail.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(400, 27)
        Me.txtEmail.TabIndex = 15
        '
        'lblBottomBorder_l
        '
        Me.lblBottomBorder_l.BorderEdge = BelviVio.Pelnolor.Libs.Controls.BorderEdges.Bottom
        Me.lblBottomBorder_l.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblBottomBorder_l.Location = New System.Drawing.Point(0, 482)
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
        Me.tbStandard.Location = New System.Drawing.Point(0, 485)
        Me.tbStandard.Name = "tbStandard"
        Me.tbStandard.Padding = New System.Windows.Forms.Padding(2, 2, 5, 0)
        Me.tbStandard.ShowItemToolTips = False
        Me.tbStandard.Size = New System.Drawing.Size(1242, 45)
        Me.tbStandard.TabIndex = 1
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
        'btnStdZ90
        '
        Me.btnStdZ90.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnStdZ90.Name = "btnStdZ90"
        Me.btnStdZ90.Size = New System.Drawing.Size(6, 43)
        '
        'IndividualInputForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ContentName = "個別入力"
        Me.Controls.Add(Me.lblTitle_l)
        Me.Controls.Add(Me.lblIndicator)
        Me.Controls.Add(Me.pnlClient)
        Me.Controls.Add(Me.lblBottomBorder_l)
        Me.Controls.Add(Me.tbStandard)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.Name = "IndividualInputForm"
        Me.Size = New System.Drawing.Size(1242, 530)
        Me.pnlClient.ResumeLayout(False)
        Me.dtpTdkd.ResumeLayout(False)
        Me.dtpTdkd.PerformLayout()
        Me.tbStandard.ResumeLayout(False)
        Me.tbStandard.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents lblTitle_l As System.Windows.Forms.Label
    Private WithEvents lblIndicator As System.Windows.Forms.Label
    Private WithEvents pnlClient As BelviVio.Pelnolor.Libs.Controls.ManualScrollPanel
    Private WithEvents dtpTdkd As BelviVio.Pelnolor.Libs.Controls.DrawTablePanel
    Friend WithEvents ctbN1IdouJiyu As BelviVio.Pelnolor.Libs.Controls.NLCodeTextBox
    Friend WithEvents ctbN2IdouJiyu As BelviVio.Pelnolor.Libs.Controls.NLCodeTextBox
    Friend WithEvents numKnyuNo As BelviVio.Pelnolor.Libs.Controls.PelnolorNumericTextBox
    Friend WithEvents numKisoNenNo As BelviVio.Pelnolor.Libs.Controls.PelnolorNumericTextBox
    Friend WithEvents txtSimeiKn As BelviVio.Pelnolor.Libs.Controls.PelnolorMaxBytesTextBox
    Friend WithEvents txtSimeiKj As BelviVio.Pelnolor.Libs.Controls.PelnolorMaxBytesTextBox
    Friend WithEvents numBirthYmd As BelviVio.Pelnolor.Libs.Controls.PelnolorNumericTextBox
    Friend WithEvents ctbSex As BelviVio.Pelnolor.Libs.Controls.NLCodeTextBox
    Friend WithEvents numIdouYmd As BelviVio.Pelnolor.Libs.Controls.PelnolorNumericTextBox
    Friend WithEvents numN1BaseKyuyo As BelviVio.Pelnolor.Libs.Controls.PelnolorNumericTextBox
    Friend WithEvents ctbKyojuKbn As BelviVio.Pelnolor.Libs.Controls.NLCodeTextBox
    Friend WithEvents txtPostalCode As BelviVio.Pelnolor.Libs.Controls.PelnolorTextBox
    Friend WithEvents txtAddrKn As BelviVio.Pelnolor.Libs.Controls.PelnolorMaxBytesTextBox
    Friend WithEvents txtAddrKj As BelviVio.Pelnolor.Libs.Controls.PelnolorMaxBytesTextBox
    Friend WithEvents txtTelNo As BelviVio.Pelnolor.Libs.Controls.PelnolorMaxBytesTextBox
    Friend WithEvents txtEmail As BelviVio.Pelnolor.Libs.Controls.PelnolorMaxBytesTextBox
    Private WithEvents lblBottomBorder_l As BelviVio.Pelnolor.Libs.Controls.BorderLabel
    Private WithEvents tbStandard As BelviVio.Pelnolor.Libs.Controls.ToolStripEx
    Friend WithEvents btnStdBack As System.Windows.Forms.ToolStripButton
    Private WithEvents btnStdZ00 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnStdRegist As System.Windows.Forms.ToolStripButton
    Private WithEvents btnStdZ90 As System.Windows.Forms.ToolStripSeparator
End Class
