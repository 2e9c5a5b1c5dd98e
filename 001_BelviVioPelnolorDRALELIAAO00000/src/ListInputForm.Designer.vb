Partial Class ListInputForm
    Inherits Controls.UserForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ctnData = New Libs.Controls.BorderContainer()
        Me.dgvData = New Controls.DataGridViewPx()
        Me.colN1IdouJiyu = New Controls.DgvCodeTextBoxColumnPx()
        Me.colN2IdouJiyu = New Controls.DgvCodeTextBoxColumnPx()
        Me.colKnyuNo = New Controls.DgvNumericTextBoxColumnPx()
        Me.colSimeiKn = New Controls.DgvMaxBytesTextBoxColumnPx()
        Me.colSimeiKj = New Controls.DgvMaxBytesTextBoxColumnPx()
        Me.colBirthYmd = New Controls.DgvNumericTextBoxColumnPx()
        Me.colSex = New Controls.DgvCodeTextBoxColumnPx()
        Me.colKisoNenNo = New Controls.DgvNumericTextBoxColumnPx()
        Me.colIdouYmd = New Controls.DgvNumericTextBoxColumnPx()
        Me.colN1BaseKyuyo = New Controls.DgvNumericTextBoxColumnPx()
        Me.colKyojuKbn = New Controls.DgvCodeTextBoxColumnPx()
        Me.colPostalCode = New Controls.DgvMaxBytesTextBoxColumnPx()
        Me.colAddrKn = New Controls.DgvMaxBytesTextBoxColumnPx()
        Me.colAddrKj = New Controls.DgvMaxBytesTextBoxColumnPx()
        Me.colTelNo = New Controls.DgvMaxBytesTextBoxColumnPx()
        Me.colEmail = New Controls.DgvMaxBytesTextBoxColumnPx()
        Me.lblBottomBorder_l = New Libs.Controls.BorderLabel()
        Me.mnuDataRow = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.zpDataRowEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.zpDataRowCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.zpDataRow1 = New System.Windows.Forms.ToolStripSeparator()
        Me.zpDataRowUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.zpDataRow2 = New System.Windows.Forms.ToolStripSeparator()
        Me.zpDataRowDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataRowNew = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.zpDataRowNewEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.zpDataRowNew1 = New System.Windows.Forms.ToolStripSeparator()
        Me.zpDataRowNewPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlConsoleArea = New System.Windows.Forms.Panel()
        Me.pnlConsole = New Libs.UserContents.UfOwnerPanel()
        Me.lblTitle_l = New System.Windows.Forms.Label()
        Me.tlpTabs = New System.Windows.Forms.TableLayoutPanel()
        Me.tabFilter = New Controls.TabPanel()
        Me.tabRecord = New Controls.TabPanel()
        Me.ctnEscaped = New Libs.Controls.BorderContainer()
        Me.tbStandard = New Libs.Controls.ToolStripEx()
        Me.btnStdBack = New System.Windows.Forms.ToolStripButton()
        Me.btnStdExportFile = New System.Windows.Forms.ToolStripButton()
        Me.btnStdZ90 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnStdUndo = New System.Windows.Forms.ToolStripButton()
        Me.btnStdRegist = New System.Windows.Forms.ToolStripButton()
        Me.btnStdCheck = New System.Windows.Forms.ToolStripButton()
        Me.btnStdZ91 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnStdEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnStdZ00 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnStdImportFile = New System.Windows.Forms.ToolStripButton()
        Me.btnStdPaste = New System.Windows.Forms.ToolStripButton()
        Me.btnStdZ01 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnStdMoveFirst = New System.Windows.Forms.ToolStripButton()
        Me.btnStdMoveLast = New System.Windows.Forms.ToolStripButton()
        Me.btnStdZ02 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnStdTest = New System.Windows.Forms.ToolStripButton()
        Me.bsTdkd = New System.Windows.Forms.BindingSource(Me.components)
        Me.ctnData.SuspendLayout()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuDataRow.SuspendLayout()
        Me.mnuDataRowNew.SuspendLayout()
        Me.pnlConsoleArea.SuspendLayout()
        Me.tlpTabs.SuspendLayout()
        Me.tbStandard.SuspendLayout()
        CType(Me.bsTdkd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ctnData
        '
        Me.ctnData.BorderEdge = Libs.Controls.BorderEdges.None
        Me.ctnData.Controls.Add(Me.dgvData)
        Me.ctnData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctnData.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ctnData.Location = New System.Drawing.Point(0, 99)
        Me.ctnData.Name = "ctnData"
        Me.ctnData.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ctnData.Size = New System.Drawing.Size(1242, 383)
        Me.ctnData.TabIndex = 0
        '
        'dgvData
        '
        Me.dgvData.AllowUserToDeleteRows = False
        Me.dgvData.AllowUserToResizeRows = False
        Me.dgvData.BackgroundColor = System.Drawing.Color.FromArgb(253, 253, 255)
        Me.dgvData.BorderColor = System.Drawing.Color.DarkGray
        Me.dgvData.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.dgvData.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Lavender
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvData.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvData.ColumnHeadersHeight = 24
        Me.dgvData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colN1IdouJiyu, Me.colN2IdouJiyu, Me.colKnyuNo, Me.colSimeiKn, Me.colSimeiKj, Me.colBirthYmd, Me.colSex, Me.colKisoNenNo, Me.colIdouYmd, Me.colN1BaseKyuyo, Me.colKyojuKbn, Me.colPostalCode, Me.colAddrKn, Me.colAddrKj, Me.colTelNo, Me.colEmail})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(38, 38, 38)
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(252, 242, 211)
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(38, 38, 38)
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvData.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvData.DrawBorder = True
        Me.dgvData.DrawFocusFrame = TriState.True
        Me.dgvData.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvData.EscapeKeyMode = Libs.Controls.EscapeKeyMode.CancelEdit
        Me.dgvData.GridColor = System.Drawing.Color.Silver
        Me.dgvData.Location = New System.Drawing.Point(3, 0)
        Me.dgvData.Name = "dgvData"
        Me.dgvData.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Lavender
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(38, 38, 38)
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(252, 242, 211)
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(38, 38, 38)
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvData.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvData.RowHeadersWidth = 44
        Me.dgvData.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvData.RowTemplate.Height = 23
        Me.dgvData.Size = New System.Drawing.Size(1236, 383)
        Me.dgvData.TabIndex = 0
        '
        'colN1IdouJiyu
        '
        Me.colN1IdouJiyu.CodeLength = 2
        Me.colN1IdouJiyu.CodeMember = Nothing
        Me.colN1IdouJiyu.DataPropertyName = "n1_idou_jiyu"
        Me.colN1IdouJiyu.FaceStyle = Libs.Controls.FaceStyle.CodeAndText
        Me.colN1IdouJiyu.HeaderText = "第１年金異動事由"
        Me.colN1IdouJiyu.MinimumWidth = 48
        Me.colN1IdouJiyu.Name = "colN1IdouJiyu"
        Me.colN1IdouJiyu.TextMember = Nothing
        Me.colN1IdouJiyu.Width = 110
        '
        'colN2IdouJiyu
        '
        Me.colN2IdouJiyu.CodeLength = 2
        Me.colN2IdouJiyu.CodeMember = Nothing
        Me.colN2IdouJiyu.DataPropertyName = "n2_idou_jiyu"
        Me.colN2IdouJiyu.FaceStyle = Libs.Controls.FaceStyle.CodeAndText
        Me.colN2IdouJiyu.HeaderText = "第２年金異動事由"
        Me.colN2IdouJiyu.MinimumWidth = 48
        Me.colN2IdouJiyu.Name = "colN2IdouJiyu"
        Me.colN2IdouJiyu.TextMember = Nothing
        Me.colN2IdouJiyu.Width = 110
        '
        'colKnyuNo
        '
        Me.colKnyuNo.DataPropertyName = "knyu_no"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colKnyuNo.DefaultCellStyle = DataGridViewCellStyle4
        Me.colKnyuNo.HeaderText = "加入者番号"
        Me.colKnyuNo.MaxInputLength = 10
        Me.colKnyuNo.Name = "colKnyuNo"
        Me.colKnyuNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colKnyuNo.Width = 80
        '
        'colSimeiKn
        '
        Me.colSimeiKn.DataPropertyName = "simei_kn"
        Me.colSimeiKn.HeaderText = "氏名(カナ)"
        Me.colSimeiKn.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.colSimeiKn.ImeModeUsage = BelviVio.Pelnolor.DRALELIA.AO00000.Controls.ImeModeUsage.UseWithTSF
        Me.colSimeiKn.MaxByteLength = 40
        Me.colSimeiKn.Name = "colSimeiKn"
        Me.colSimeiKn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colSimeiKn.Width = 102
        '
        'colSimeiKj
        '
        Me.colSimeiKj.DataPropertyName = "simei_kj"
        Me.colSimeiKj.HeaderText = "氏名(漢字)"
        Me.colSimeiKj.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.colSimeiKj.ImeModeUsage = BelviVio.Pelnolor.DRALELIA.AO00000.Controls.ImeModeUsage.UseWithTSF
        Me.colSimeiKj.MaxByteLength = 80
        Me.colSimeiKj.Name = "colSimeiKj"
        Me.colSimeiKj.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colSimeiKj.Width = 102
        '
        'colBirthYmd
        '
        Me.colBirthYmd.DataPropertyName = "birth_ymd"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colBirthYmd.DefaultCellStyle = DataGridViewCellStyle5
        Me.colBirthYmd.HeaderText = "生年月日"
        Me.colBirthYmd.MaxInputLength = 8
        Me.colBirthYmd.Name = "colBirthYmd"
        Me.colBirthYmd.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colBirthYmd.Width = 68
        '
        'colSex
        '
        Me.colSex.CodeMember = Nothing
        Me.colSex.DataPropertyName = "sex"
        Me.colSex.FaceStyle = Libs.Controls.FaceStyle.CodeAndText
        Me.colSex.HeaderText = "性別"
        Me.colSex.MinimumWidth = 36
        Me.colSex.Name = "colSex"
        Me.colSex.TextMember = Nothing
        Me.colSex.Width = 38
        '
        'colKisoNenNo
        '
        Me.colKisoNenNo.DataPropertyName = "kiso_nen_no"
        Me.colKisoNenNo.HeaderText = "基礎年金番号"
        Me.colKisoNenNo.MaxInputLength = 10
        Me.colKisoNenNo.Name = "colKisoNenNo"
        Me.colKisoNenNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colKisoNenNo.Width = 84
        '
        'colIdouYmd
        '
        Me.colIdouYmd.DataPropertyName = "idou_ymd"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colIdouYmd.DefaultCellStyle = DataGridViewCellStyle6
        Me.colIdouYmd.HeaderText = "異動年月日"
        Me.colIdouYmd.MaxInputLength = 8
        Me.colIdouYmd.Name = "colIdouYmd"
        Me.colIdouYmd.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colIdouYmd.Width = 72
        '
        'colN1BaseKyuyo
        '
        Me.colN1BaseKyuyo.DataPropertyName = "n1_base_kyuyo"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colN1BaseKyuyo.DefaultCellStyle = DataGridViewCellStyle7
        Me.colN1BaseKyuyo.HeaderText = "第１基準給与"
        Me.colN1BaseKyuyo.MaxInputLength = 7
        Me.colN1BaseKyuyo.Name = "colN1BaseKyuyo"
        Me.colN1BaseKyuyo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colN1BaseKyuyo.Width = 88
        '
        'colKyojuKbn
        '
        Me.colKyojuKbn.CodeMember = Nothing
        Me.colKyojuKbn.DataPropertyName = "kyoju_kbn"
        Me.colKyojuKbn.FaceStyle = Libs.Controls.FaceStyle.CodeAndText
        Me.colKyojuKbn.HeaderText = "居住区分"
        Me.colKyojuKbn.MinimumWidth = 48
        Me.colKyojuKbn.Name = "colKyojuKbn"
        Me.colKyojuKbn.TextMember = Nothing
        Me.colKyojuKbn.Width = 60
        '
        'colPostalCode
        '
        Me.colPostalCode.DataPropertyName = "postal_code"
        Me.colPostalCode.HeaderText = "郵便番号"
        Me.colPostalCode.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.colPostalCode.ImeModeUsage = BelviVio.Pelnolor.DRALELIA.AO00000.Controls.ImeModeUsage.UseWithTSF
        Me.colPostalCode.MaxByteLength = 7
        Me.colPostalCode.Name = "colPostalCode"
        Me.colPostalCode.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colPostalCode.Width = 60
        '
        'colAddrKn
        '
        Me.colAddrKn.DataPropertyName = "addr_kn"
        Me.colAddrKn.HeaderText = "住所(カナ)"
        Me.colAddrKn.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.colAddrKn.ImeModeUsage = BelviVio.Pelnolor.DRALELIA.AO00000.Controls.ImeModeUsage.UseWithTSF
        Me.colAddrKn.MaxByteLength = 240
        Me.colAddrKn.Name = "colAddrKn"
        Me.colAddrKn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colAddrKn.Width = 300
        '
        'colAddrKj
        '
        Me.colAddrKj.DataPropertyName = "addr_kj"
        Me.colAddrKj.HeaderText = "住所(漢字)"
        Me.colAddrKj.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.colAddrKj.ImeModeUsage = BelviVio.Pelnolor.DRALELIA.AO00000.Controls.ImeModeUsage.UseWithTSF
        Me.colAddrKj.MaxByteLength = 240
        Me.colAddrKj.Name = "colAddrKj"
        Me.colAddrKj.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colAddrKj.Width = 300
        '
        'colTelNo
        '
        Me.colTelNo.DataPropertyName = "tel_no"
        Me.colTelNo.HeaderText = "電話番号"
        Me.colTelNo.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.colTelNo.ImeModeUsage = BelviVio.Pelnolor.DRALELIA.AO00000.Controls.ImeModeUsage.UseWithTSF
        Me.colTelNo.MaxByteLength = 20
        Me.colTelNo.Name = "colTelNo"
        Me.colTelNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colTelNo.Width = 112
        '
        'colEmail
        '
        Me.colEmail.DataPropertyName = "email"
        Me.colEmail.HeaderText = "メールアドレス"
        Me.colEmail.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.colEmail.ImeModeUsage = BelviVio.Pelnolor.DRALELIA.AO00000.Controls.ImeModeUsage.UseWithTSF
        Me.colEmail.MaxByteLength = 80
        Me.colEmail.Name = "colEmail"
        Me.colEmail.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colEmail.Width = 300
        '
        'lblBottomBorder_l
        '
        Me.lblBottomBorder_l.BorderEdge = Libs.Controls.BorderEdges.Bottom
        Me.lblBottomBorder_l.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblBottomBorder_l.Location = New System.Drawing.Point(0, 482)
        Me.lblBottomBorder_l.Name = "lblBottomBorder_l"
        Me.lblBottomBorder_l.Size = New System.Drawing.Size(1242, 3)
        Me.lblBottomBorder_l.TabIndex = 2
        '
        'mnuDataRow
        '
        Me.mnuDataRow.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.zpDataRowEdit, Me.zpDataRowCopy, Me.zpDataRow1, Me.zpDataRowUndo, Me.zpDataRow2, Me.zpDataRowDelete})
        Me.mnuDataRow.Name = "mnuData"
        Me.mnuDataRow.Size = New System.Drawing.Size(152, 104)
        '
        'zpDataRowEdit
        '
        Me.zpDataRowEdit.Image = My.Resources.imgUf100
        Me.zpDataRowEdit.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.zpDataRowEdit.Name = "zpDataRowEdit"
        Me.zpDataRowEdit.Size = New System.Drawing.Size(151, 22)
        Me.zpDataRowEdit.Text = "個別入力(&E)"
        '
        'zpDataRowCopy
        '
        Me.zpDataRowCopy.Image = My.Resources.imgCopy_6524_24
        Me.zpDataRowCopy.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.zpDataRowCopy.Name = "zpDataRowCopy"
        Me.zpDataRowCopy.Size = New System.Drawing.Size(151, 22)
        Me.zpDataRowCopy.Text = "コピー(&C)"
        '
        'zpDataRow1
        '
        Me.zpDataRow1.Name = "zpDataRow1"
        Me.zpDataRow1.Size = New System.Drawing.Size(148, 6)
        '
        'zpDataRowUndo
        '
        Me.zpDataRowUndo.Image = My.Resources.imgUndo_16x_24
        Me.zpDataRowUndo.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.zpDataRowUndo.Name = "zpDataRowUndo"
        Me.zpDataRowUndo.Size = New System.Drawing.Size(151, 22)
        Me.zpDataRowUndo.Text = "変更の取消(&U)"
        '
        'zpDataRow2
        '
        Me.zpDataRow2.Name = "zpDataRow2"
        Me.zpDataRow2.Size = New System.Drawing.Size(148, 6)
        '
        'zpDataRowDelete
        '
        Me.zpDataRowDelete.Image = My.Resources.imgMyRemoveRow
        Me.zpDataRowDelete.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.zpDataRowDelete.Name = "zpDataRowDelete"
        Me.zpDataRowDelete.Size = New System.Drawing.Size(151, 22)
        Me.zpDataRowDelete.Text = "削除(&D)"
        '
        'mnuDataRowNew
        '
        Me.mnuDataRowNew.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.zpDataRowNewEdit, Me.zpDataRowNew1, Me.zpDataRowNewPaste})
        Me.mnuDataRowNew.Name = "mnuDataRowNew"
        Me.mnuDataRowNew.Size = New System.Drawing.Size(158, 54)
        '
        'zpDataRowNewEdit
        '
        Me.zpDataRowNewEdit.Image = My.Resources.imgUf100
        Me.zpDataRowNewEdit.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.zpDataRowNewEdit.Name = "zpDataRowNewEdit"
        Me.zpDataRowNewEdit.Size = New System.Drawing.Size(157, 22)
        Me.zpDataRowNewEdit.Text = "個別入力(&E)"
        '
        'zpDataRowNew1
        '
        Me.zpDataRowNew1.Name = "zpDataRowNew1"
        Me.zpDataRowNew1.Size = New System.Drawing.Size(154, 6)
        '
        'zpDataRowNewPaste
        '
        Me.zpDataRowNewPaste.Image = My.Resources.imgPaste_6520_24
        Me.zpDataRowNewPaste.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.zpDataRowNewPaste.Name = "zpDataRowNewPaste"
        Me.zpDataRowNewPaste.Size = New System.Drawing.Size(157, 22)
        Me.zpDataRowNewPaste.Text = "追加貼り付け(&P)"
        '
        'pnlConsoleArea
        '
        Me.pnlConsoleArea.BackColor = System.Drawing.Color.FromArgb(253, 253, 255)
        Me.pnlConsoleArea.Controls.Add(Me.pnlConsole)
        Me.pnlConsoleArea.Controls.Add(Me.lblTitle_l)
        Me.pnlConsoleArea.Controls.Add(Me.tlpTabs)
        Me.pnlConsoleArea.Controls.Add(Me.ctnEscaped)
        Me.pnlConsoleArea.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlConsoleArea.Location = New System.Drawing.Point(0, 0)
        Me.pnlConsoleArea.Name = "pnlConsoleArea"
        Me.pnlConsoleArea.Size = New System.Drawing.Size(1242, 99)
        Me.pnlConsoleArea.TabIndex = 1
        '
        'pnlConsole
        '
        Me.pnlConsole.BackColor = System.Drawing.Color.GhostWhite
        Me.pnlConsole.Location = New System.Drawing.Point(15, 45)
        Me.pnlConsole.Name = "pnlConsole"
        Me.pnlConsole.Size = New System.Drawing.Size(884, 49)
        Me.pnlConsole.TabIndex = 2
        '
        'lblTitle_l
        '
        Me.lblTitle_l.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.lblTitle_l.Font = New System.Drawing.Font("メイリオ", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle_l.ForeColor = System.Drawing.Color.LightGray
        Me.lblTitle_l.Location = New System.Drawing.Point(1092, 1)
        Me.lblTitle_l.Name = "lblTitle_l"
        Me.lblTitle_l.Size = New System.Drawing.Size(146, 44)
        Me.lblTitle_l.TabIndex = 3
        Me.lblTitle_l.Text = "一覧入力"
        Me.lblTitle_l.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblTitle_l.UseCompatibleTextRendering = True
        '
        'tlpTabs
        '
        Me.tlpTabs.ColumnCount = 6
        Me.tlpTabs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 168.0!))
        Me.tlpTabs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.tlpTabs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 168.0!))
        Me.tlpTabs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.tlpTabs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 168.0!))
        Me.tlpTabs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpTabs.Controls.Add(Me.tabFilter, 2, 0)
        Me.tlpTabs.Controls.Add(Me.tabRecord, 0, 0)
        Me.tlpTabs.Font = New System.Drawing.Font("Meiryo UI", 11.25!)
        Me.tlpTabs.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddColumns
        Me.tlpTabs.Location = New System.Drawing.Point(15, 20)
        Me.tlpTabs.Name = "tlpTabs"
        Me.tlpTabs.RowCount = 1
        Me.tlpTabs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpTabs.Size = New System.Drawing.Size(520, 25)
        Me.tlpTabs.TabIndex = 1
        '
        'tabFilter
        '
        Me.tabFilter.BackColor = System.Drawing.Color.FromArgb(179, 179, 179)
        Me.tabFilter.BorderColor = System.Drawing.Color.Silver
        Me.tabFilter.BorderEdge = Libs.Controls.BorderEdges.Left Or Libs.Controls.BorderEdges.Top Or Libs.Controls.BorderEdges.Right
        Me.tabFilter.DeselectedBackColor = System.Drawing.Color.FromArgb(179, 179, 179)
        Me.tabFilter.DeselectedForeColor = System.Drawing.Color.White
        Me.tabFilter.DeselectedPadding = New System.Windows.Forms.Padding(4, 2, 0, 0)
        Me.tabFilter.ForeColor = System.Drawing.Color.White
        Me.tabFilter.Location = New System.Drawing.Point(173, 0)
        Me.tabFilter.Name = "tabFilter"
        Me.tabFilter.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.tabFilter.Selectable = False
        Me.tabFilter.SelectedBackColor = System.Drawing.Color.FromArgb(120, 151, 192)
        Me.tabFilter.SelectedForeColor = System.Drawing.Color.White
        Me.tabFilter.SelectedPadding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.tabFilter.Size = New System.Drawing.Size(168, 25)
        Me.tabFilter.TabIndex = 1
        Me.tabFilter.TabStop = False
        Me.tabFilter.Text = "検索条件"
        Me.tabFilter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabRecord
        '
        Me.tabRecord.BackColor = System.Drawing.Color.FromArgb(179, 179, 179)
        Me.tabRecord.BorderColor = System.Drawing.Color.Silver
        Me.tabRecord.BorderEdge = Libs.Controls.BorderEdges.Left Or Libs.Controls.BorderEdges.Top Or Libs.Controls.BorderEdges.Right
        Me.tabRecord.DeselectedBackColor = System.Drawing.Color.FromArgb(179, 179, 179)
        Me.tabRecord.DeselectedForeColor = System.Drawing.Color.White
        Me.tabRecord.DeselectedPadding = New System.Windows.Forms.Padding(4, 2, 0, 0)
        Me.tabRecord.ForeColor = System.Drawing.Color.White
        Me.tabRecord.Location = New System.Drawing.Point(0, 0)
        Me.tabRecord.Name = "tabRecord"
        Me.tabRecord.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.tabRecord.Selectable = False
        Me.tabRecord.SelectedBackColor = System.Drawing.Color.FromArgb(120, 151, 192)
        Me.tabRecord.SelectedForeColor = System.Drawing.Color.White
        Me.tabRecord.SelectedPadding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.tabRecord.Size = New System.Drawing.Size(168, 25)
        Me.tabRecord.TabIndex = 0
        Me.tabRecord.TabStop = False
        Me.tabRecord.Text = "レコード情報"
        Me.tabRecord.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctnEscaped
        '
        Me.ctnEscaped.BorderEdge = Libs.Controls.BorderEdges.None
        Me.ctnEscaped.Location = New System.Drawing.Point(1, 1)
        Me.ctnEscaped.Name = "ctnEscaped"
        Me.ctnEscaped.Size = New System.Drawing.Size(1, 1)
        Me.ctnEscaped.TabIndex = 0
        Me.ctnEscaped.TabStop = False
        '
        'tbStandard
        '
        Me.tbStandard.BackgroundImage = My.Resources.imgWallSeamlesstexture20_500
        Me.tbStandard.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tbStandard.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbStandard.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnStdBack, Me.btnStdExportFile, Me.btnStdZ90, Me.btnStdUndo, Me.btnStdRegist, Me.btnStdCheck, Me.btnStdZ91, Me.btnStdEdit, Me.btnStdZ00, Me.btnStdImportFile, Me.btnStdPaste, Me.btnStdZ01, Me.btnStdMoveFirst, Me.btnStdMoveLast, Me.btnStdZ02, Me.btnStdTest})
        Me.tbStandard.Location = New System.Drawing.Point(0, 485)
        Me.tbStandard.Name = "tbStandard"
        Me.tbStandard.Padding = New System.Windows.Forms.Padding(2, 2, 5, 0)
        Me.tbStandard.ShowItemToolTips = False
        Me.tbStandard.Size = New System.Drawing.Size(1242, 45)
        Me.tbStandard.TabIndex = 3
        '
        'btnStdBack
        '
        Me.btnStdBack.AutoSize = False
        Me.btnStdBack.Image = My.Resources.imgNavigateBackwards_6270_24
        Me.btnStdBack.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnStdBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStdBack.Name = "btnStdBack"
        Me.btnStdBack.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnStdBack.Size = New System.Drawing.Size(66, 40)
        Me.btnStdBack.Text = "戻る"
        Me.btnStdBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnStdExportFile
        '
        Me.btnStdExportFile.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnStdExportFile.AutoSize = False
        Me.btnStdExportFile.Image = My.Resources.imgPrevrequest
        Me.btnStdExportFile.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnStdExportFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStdExportFile.Name = "btnStdExportFile"
        Me.btnStdExportFile.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnStdExportFile.Size = New System.Drawing.Size(82, 40)
        Me.btnStdExportFile.Text = "ファイル出力"
        Me.btnStdExportFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnStdZ90
        '
        Me.btnStdZ90.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnStdZ90.Name = "btnStdZ90"
        Me.btnStdZ90.Size = New System.Drawing.Size(6, 43)
        '
        'btnStdUndo
        '
        Me.btnStdUndo.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnStdUndo.AutoSize = False
        Me.btnStdUndo.Image = My.Resources.imgUndo_16x_24
        Me.btnStdUndo.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnStdUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStdUndo.Name = "btnStdUndo"
        Me.btnStdUndo.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnStdUndo.Size = New System.Drawing.Size(66, 40)
        Me.btnStdUndo.Text = "取消"
        Me.btnStdUndo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnStdRegist
        '
        Me.btnStdRegist.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnStdRegist.AutoSize = False
        Me.btnStdRegist.Image = My.Resources.imgSave_6530_24
        Me.btnStdRegist.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnStdRegist.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStdRegist.Name = "btnStdRegist"
        Me.btnStdRegist.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnStdRegist.Size = New System.Drawing.Size(66, 40)
        Me.btnStdRegist.Text = "登録"
        Me.btnStdRegist.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnStdCheck
        '
        Me.btnStdCheck.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnStdCheck.AutoSize = False
        Me.btnStdCheck.Image = My.Resources.imgShowWorkItems_24
        Me.btnStdCheck.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnStdCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStdCheck.Name = "btnStdCheck"
        Me.btnStdCheck.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnStdCheck.Size = New System.Drawing.Size(66, 40)
        Me.btnStdCheck.Text = "チェック"
        Me.btnStdCheck.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnStdZ91
        '
        Me.btnStdZ91.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnStdZ91.Name = "btnStdZ91"
        Me.btnStdZ91.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnStdZ91.Size = New System.Drawing.Size(6, 43)
        '
        'btnStdEdit
        '
        Me.btnStdEdit.AutoSize = False
        Me.btnStdEdit.Image = My.Resources.imgUf100
        Me.btnStdEdit.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnStdEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStdEdit.Name = "btnStdEdit"
        Me.btnStdEdit.Size = New System.Drawing.Size(66, 40)
        Me.btnStdEdit.Text = "個別入力"
        Me.btnStdEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnStdZ00
        '
        Me.btnStdZ00.Name = "btnStdZ00"
        Me.btnStdZ00.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnStdZ00.Size = New System.Drawing.Size(6, 43)
        '
        'btnStdImportFile
        '
        Me.btnStdImportFile.AutoSize = False
        Me.btnStdImportFile.Image = My.Resources.imgNextrequest_10302_24
        Me.btnStdImportFile.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnStdImportFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStdImportFile.Name = "btnStdImportFile"
        Me.btnStdImportFile.Size = New System.Drawing.Size(82, 40)
        Me.btnStdImportFile.Text = "ファイル取込"
        Me.btnStdImportFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnStdPaste
        '
        Me.btnStdPaste.AutoSize = False
        Me.btnStdPaste.Image = My.Resources.imgPaste_6520_24
        Me.btnStdPaste.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnStdPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStdPaste.Name = "btnStdPaste"
        Me.btnStdPaste.Size = New System.Drawing.Size(82, 40)
        Me.btnStdPaste.Text = "追加貼り付け"
        Me.btnStdPaste.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnStdZ01
        '
        Me.btnStdZ01.Name = "btnStdZ01"
        Me.btnStdZ01.Size = New System.Drawing.Size(6, 43)
        '
        'btnStdMoveFirst
        '
        Me.btnStdMoveFirst.AutoSize = False
        Me.btnStdMoveFirst.Image = My.Resources.imgGotoFirstRow_287_24
        Me.btnStdMoveFirst.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnStdMoveFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStdMoveFirst.Name = "btnStdMoveFirst"
        Me.btnStdMoveFirst.Size = New System.Drawing.Size(66, 40)
        Me.btnStdMoveFirst.Text = "先頭行"
        Me.btnStdMoveFirst.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnStdMoveLast
        '
        Me.btnStdMoveLast.AutoSize = False
        Me.btnStdMoveLast.Image = My.Resources.imgGotoLastRow_288_24
        Me.btnStdMoveLast.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnStdMoveLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStdMoveLast.Name = "btnStdMoveLast"
        Me.btnStdMoveLast.Size = New System.Drawing.Size(66, 40)
        Me.btnStdMoveLast.Text = "最終行"
        Me.btnStdMoveLast.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnStdZ02
        '
        Me.btnStdZ02.Name = "btnStdZ02"
        Me.btnStdZ02.Size = New System.Drawing.Size(6, 43)
        '
        'btnStdTest
        '
        Me.btnStdTest.AutoSize = False
        Me.btnStdTest.Image = My.Resources.imgEditTitleString_357_24
        Me.btnStdTest.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnStdTest.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStdTest.Name = "btnStdTest"
        Me.btnStdTest.Size = New System.Drawing.Size(66, 40)
        Me.btnStdTest.Text = "(テスト)"
        Me.btnStdTest.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ListInputForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ContentName = "一覧入力"
        Me.Controls.Add(Me.ctnData)
        Me.Controls.Add(Me.lblBottomBorder_l)
        Me.Controls.Add(Me.pnlConsoleArea)
        Me.Controls.Add(Me.tbStandard)
        Me.ForeColor = System.Drawing.Color.FromArgb(38, 38, 38)
        Me.Name = "ListInputForm"
        Me.Size = New System.Drawing.Size(1242, 530)
        Me.ctnData.ResumeLayout(False)
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuDataRow.ResumeLayout(False)
        Me.mnuDataRowNew.ResumeLayout(False)
        Me.pnlConsoleArea.ResumeLayout(False)
        Me.tlpTabs.ResumeLayout(False)
        Me.tbStandard.ResumeLayout(False)
        Me.tbStandard.PerformLayout()
        CType(Me.bsTdkd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents colN1IdouJiyu As Controls.DgvCodeTextBoxColumnPx
    Friend WithEvents colN2IdouJiyu As Controls.DgvCodeTextBoxColumnPx
    Friend WithEvents colKnyuNo As Controls.DgvNumericTextBoxColumnPx
    Friend WithEvents colSimeiKn As Controls.DgvMaxBytesTextBoxColumnPx
    Friend WithEvents colSimeiKj As Controls.DgvMaxBytesTextBoxColumnPx
    Friend WithEvents colBirthYmd As Controls.DgvNumericTextBoxColumnPx
    Friend WithEvents colSex As Controls.DgvCodeTextBoxColumnPx
    Friend WithEvents colKisoNenNo As Controls.DgvNumericTextBoxColumnPx
    Friend WithEvents colIdouYmd As Controls.DgvNumericTextBoxColumnPx
    Friend WithEvents colN1BaseKyuyo As Controls.DgvNumericTextBoxColumnPx
    Friend WithEvents colKyojuKbn As Controls.DgvCodeTextBoxColumnPx
    Friend WithEvents colPostalCode As Controls.DgvMaxBytesTextBoxColumnPx
    Friend WithEvents colAddrKn As Controls.DgvMaxBytesTextBoxColumnPx
    Friend WithEvents colAddrKj As Controls.DgvMaxBytesTextBoxColumnPx
    Friend WithEvents colTelNo As Controls.DgvMaxBytesTextBoxColumnPx
    Friend WithEvents colEmail As Controls.DgvMaxBytesTextBoxColumnPx
End Class
