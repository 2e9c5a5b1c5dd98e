<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(False)> _
Partial Class RecordCorrectionForm
    Inherits Controls.UserForm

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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ctnData = New Libs.Controls.BorderContainer()
        Me.dgvData = New Controls.DataGridViewPx()
        Me.colKnyuNo = New Controls.DgvNumericTextBoxColumnPx()
        Me.colSimeiKj = New Controls.DgvMaxBytesTextBoxColumnPx()
        Me.colBirthYmd = New Controls.DgvNumericTextBoxColumnPx()
        Me.colSex = New Controls.DgvCodeTextBoxColumnPx()
        Me.colIdouYmd = New Controls.DgvNumericTextBoxColumnPx()
        Me.colN1IdouJiyu = New Controls.DgvCodeTextBoxColumnPx()
        Me.colN1BaseKyuyo = New Controls.DgvNumericTextBoxColumnPx()
        Me.colN2IdouJiyu = New Controls.DgvCodeTextBoxColumnPx()
        Me.colIdouYmdTeisei = New Controls.DgvNumericTextBoxColumnPx()
        Me.colN1IdouJiyuTeisei = New Controls.DgvCodeTextBoxColumnPx()
        Me.colN1BaseKyuyoTeisei = New Controls.DgvNumericTextBoxColumnPx()
        Me.colN2IdouJiyuTeisei = New Controls.DgvCodeTextBoxColumnPx()
        Me.colDelflg = New Controls.DgvNumericTextBoxColumnPx()
        Me.lblBottomBorder_l = New Libs.Controls.BorderLabel()
        Me.pnlConsoleArea = New System.Windows.Forms.Panel()
        Me.lblTitle_l = New System.Windows.Forms.Label()
        Me.tbStandard = New Libs.Controls.ToolStripEx()
        Me.btnStdBack = New System.Windows.Forms.ToolStripButton()
        Me.btnStdExportFile = New System.Windows.Forms.ToolStripButton()
        Me.btnStdZ90 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnStdRegist = New System.Windows.Forms.ToolStripButton()
        Me.btnStdCheck = New System.Windows.Forms.ToolStripButton()
        Me.bsIdkt = New System.Windows.Forms.BindingSource(Me.components)
        Me.ctnData.SuspendLayout()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlConsoleArea.SuspendLayout()
        Me.tbStandard.SuspendLayout()
        CType(Me.bsIdkt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ctnData
        '
        Me.ctnData.BorderEdge = Libs.Controls.BorderEdges.None
        Me.ctnData.Controls.Add(Me.dgvData)
        Me.ctnData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctnData.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ctnData.Location = New System.Drawing.Point(0, 50)
        Me.ctnData.Name = "ctnData"
        Me.ctnData.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ctnData.Size = New System.Drawing.Size(1242, 432)
        Me.ctnData.TabIndex = 0
        '
        'dgvData
        '
        Me.dgvData.AllowUserToResizeRows = False
        Me.dgvData.AutoGenerateColumns = False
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
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvData.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvData.ColumnHeadersHeight = 40
        Me.dgvData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colN1IdouJiyu, Me.colN2IdouJiyu, Me.colKnyuNo, Me.colSimeiKj, Me.colBirthYmd, Me.colSex, Me.colIdouYmd, Me.colN1BaseKyuyo, Me.colIdouYmdTeisei, Me.colN1IdouJiyuTeisei, Me.colN1BaseKyuyoTeisei, Me.colN2IdouJiyuTeisei, Me.colDelflg})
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
        Me.dgvData.Size = New System.Drawing.Size(1236, 432)
        Me.dgvData.TabIndex = 0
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
        'colSimeiKj
        '
        Me.colSimeiKj.DataPropertyName = "simei_kj"
        Me.colSimeiKj.HeaderText = "氏名(漢字)"
        Me.colSimeiKj.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.colSimeiKj.ImeModeUsage = BelviVio.Pelnolor.DRALELIA.AO00000.Controls.ImeModeUsage.UseWithTSF
        Me.colSimeiKj.MaxByteLength = 80
        Me.colSimeiKj.Name = "colSimeiKj"
        Me.colSimeiKj.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colSimeiKj.Width = 110
        '
        'colBirthYmd
        '
        Me.colBirthYmd.DataPropertyName = "birth_ymd"
        Me.colBirthYmd.DefaultCellStyle = DataGridViewCellStyle4
        Me.colBirthYmd.HeaderText = "生年月日"
        Me.colBirthYmd.MaxInputLength = 8
        Me.colBirthYmd.Name = "colBirthYmd"
        Me.colBirthYmd.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colBirthYmd.Width = 72
        '
        'colSex
        '
        Me.colSex.DataPropertyName = "sex"
        Me.colSex.FaceStyle = Libs.Controls.FaceStyle.CodeAndText
        Me.colSex.HeaderText = "性別"
        Me.colSex.MinimumWidth = 36
        Me.colSex.Name = "colSex"
        Me.colSex.Width = 44
        '
        'colIdouYmd
        '
        Me.colIdouYmd.DataPropertyName = "idou_ymd"
        Me.colIdouYmd.DefaultCellStyle = DataGridViewCellStyle4
        Me.colIdouYmd.HeaderText = "異動年月日"
        Me.colIdouYmd.MaxInputLength = 8
        Me.colIdouYmd.Name = "colIdouYmd"
        Me.colIdouYmd.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colIdouYmd.Width = 76
        '
        'colN1IdouJiyu
        '
        Me.colN1IdouJiyu.CodeLength = 2
        Me.colN1IdouJiyu.DataPropertyName = "n1_idou_jiyu"
        Me.colN1IdouJiyu.FaceStyle = Libs.Controls.FaceStyle.CodeAndText
        Me.colN1IdouJiyu.HeaderText = "第１年金異動事由"
        Me.colN1IdouJiyu.MinimumWidth = 48
        Me.colN1IdouJiyu.Name = "colN1IdouJiyu"
        Me.colN1IdouJiyu.Width = 110
        '
        'colN1BaseKyuyo
        '
        Me.colN1BaseKyuyo.DataPropertyName = "n1_base_kyuyo"
        Me.colN1BaseKyuyo.DefaultCellStyle = DataGridViewCellStyle4
        Me.colN1BaseKyuyo.HeaderText = "第１基準給与"
        Me.colN1BaseKyuyo.MaxInputLength = 7
        Me.colN1BaseKyuyo.Name = "colN1BaseKyuyo"
        Me.colN1BaseKyuyo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colN1BaseKyuyo.Width = 88
        '
        'colN2IdouJiyu
        '
        Me.colN2IdouJiyu.CodeLength = 2
        Me.colN2IdouJiyu.DataPropertyName = "n2_idou_jiyu"
        Me.colN2IdouJiyu.FaceStyle = Libs.Controls.FaceStyle.CodeAndText
        Me.colN2IdouJiyu.HeaderText = "第２年金異動事由"
        Me.colN2IdouJiyu.MinimumWidth = 48
        Me.colN2IdouJiyu.Name = "colN2IdouJiyu"
        Me.colN2IdouJiyu.Width = 110
        '
        'colIdouYmdTeisei
        '
        Me.colIdouYmdTeisei.DataPropertyName = "idou_ymd_teisei"
        Me.colIdouYmdTeisei.DefaultCellStyle = DataGridViewCellStyle4
        Me.colIdouYmdTeisei.HeaderText = "異動年月日(訂正)"
        Me.colIdouYmdTeisei.MaxInputLength = 8
        Me.colIdouYmdTeisei.Name = "colIdouYmdTeisei"
        Me.colIdouYmdTeisei.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colIdouYmdTeisei.Width = 76
        '
        'colN1IdouJiyuTeisei
        '
        Me.colN1IdouJiyuTeisei.CodeLength = 2
        Me.colN1IdouJiyuTeisei.DataPropertyName = "n1_idou_jiyu_teisei"
        Me.colN1IdouJiyuTeisei.FaceStyle = Libs.Controls.FaceStyle.CodeAndText
        Me.colN1IdouJiyuTeisei.HeaderText = "第１年金異動事由(訂正)"
        Me.colN1IdouJiyuTeisei.MinimumWidth = 48
        Me.colN1IdouJiyuTeisei.Name = "colN1IdouJiyuTeisei"
        Me.colN1IdouJiyuTeisei.Width = 110
        '
        'colN1BaseKyuyoTeisei
        '
        Me.colN1BaseKyuyoTeisei.DataPropertyName = "n1_base_kyuyo_teisei"
        Me.colN1BaseKyuyoTeisei.DefaultCellStyle = DataGridViewCellStyle4
        Me.colN1BaseKyuyoTeisei.HeaderText = "第１基準給与(訂正)"
        Me.colN1BaseKyuyoTeisei.MaxInputLength = 7
        Me.colN1BaseKyuyoTeisei.Name = "colN1BaseKyuyoTeisei"
        Me.colN1BaseKyuyoTeisei.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colN1BaseKyuyoTeisei.Width = 88
        '
        'colN2IdouJiyuTeisei
        '
        Me.colN2IdouJiyuTeisei.CodeLength = 2
        Me.colN2IdouJiyuTeisei.DataPropertyName = "n2_idou_jiyu_teisei"
        Me.colN2IdouJiyuTeisei.FaceStyle = Libs.Controls.FaceStyle.CodeAndText
        Me.colN2IdouJiyuTeisei.HeaderText = "第２年金異動事由(訂正)"
        Me.colN2IdouJiyuTeisei.MinimumWidth = 48
        Me.colN2IdouJiyuTeisei.Name = "colN2IdouJiyuTeisei"
        Me.colN2IdouJiyuTeisei.Width = 110
        '
        'colDelflg
        '
        Me.colDelflg.DataPropertyName = "delflg"
        Me.colDelflg.DefaultCellStyle = DataGridViewCellStyle4
        Me.colDelflg.HeaderText = "チェック済"
        Me.colDelflg.MaxInputLength = 1
        Me.colDelflg.Name = "colDelflg"
        Me.colDelflg.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDelflg.Width = 72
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
        'pnlConsoleArea
        '
        Me.pnlConsoleArea.BackColor = System.Drawing.Color.FromArgb(253, 253, 255)
        Me.pnlConsoleArea.Controls.Add(Me.lblTitle_l)
        Me.pnlConsoleArea.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlConsoleArea.Location = New System.Drawing.Point(0, 0)
        Me.pnlConsoleArea.Name = "pnlConsoleArea"
        Me.pnlConsoleArea.Size = New System.Drawing.Size(1242, 50)
        Me.pnlConsoleArea.TabIndex = 1
        '
        'lblTitle_l
        '
        Me.lblTitle_l.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.lblTitle_l.Font = New System.Drawing.Font("メイリオ", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle_l.ForeColor = System.Drawing.Color.LightGray
        Me.lblTitle_l.Location = New System.Drawing.Point(838, 1)
        Me.lblTitle_l.Name = "lblTitle_l"
        Me.lblTitle_l.Size = New System.Drawing.Size(400, 44)
        Me.lblTitle_l.TabIndex = 0
        Me.lblTitle_l.Text = "異動記録訂正届作成"
        Me.lblTitle_l.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblTitle_l.UseCompatibleTextRendering = True
        '
        'tbStandard
        '
        Me.tbStandard.BackgroundImage = My.Resources.imgWallSeamlesstexture20_500
        Me.tbStandard.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tbStandard.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbStandard.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnStdBack, Me.btnStdExportFile, Me.btnStdZ90, Me.btnStdRegist, Me.btnStdCheck})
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
        'RecordCorrectionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ContentName = "異動記録訂正届作成"
        Me.Controls.Add(Me.ctnData)
        Me.Controls.Add(Me.lblBottomBorder_l)
        Me.Controls.Add(Me.pnlConsoleArea)
        Me.Controls.Add(Me.tbStandard)
        Me.ForeColor = System.Drawing.Color.FromArgb(38, 38, 38)
        Me.Name = "RecordCorrectionForm"
        Me.Size = New System.Drawing.Size(1242, 530)
        Me.ctnData.ResumeLayout(False)
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlConsoleArea.ResumeLayout(False)
        Me.tbStandard.ResumeLayout(False)
        Me.tbStandard.PerformLayout()
        CType(Me.bsIdkt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents ctnData As Libs.Controls.BorderContainer
    Friend WithEvents dgvData As Controls.DataGridViewPx
    Private WithEvents colKnyuNo As Controls.DgvNumericTextBoxColumnPx
    Private WithEvents colSimeiKj As Controls.DgvMaxBytesTextBoxColumnPx
    Private WithEvents colBirthYmd As Controls.DgvNumericTextBoxColumnPx
    Private WithEvents colSex As Controls.DgvCodeTextBoxColumnPx
    Private WithEvents colIdouYmd As Controls.DgvNumericTextBoxColumnPx
    Private WithEvents colN1IdouJiyu As Controls.DgvCodeTextBoxColumnPx
    Private WithEvents colN1BaseKyuyo As Controls.DgvNumericTextBoxColumnPx
    Private WithEvents colN2IdouJiyu As Controls.DgvCodeTextBoxColumnPx
    Private WithEvents colIdouYmdTeisei As Controls.DgvNumericTextBoxColumnPx
    Private WithEvents colN1IdouJiyuTeisei As Controls.DgvCodeTextBoxColumnPx
    Private WithEvents colN1BaseKyuyoTeisei As Controls.DgvNumericTextBoxColumnPx
    Private WithEvents colN2IdouJiyuTeisei As Controls.DgvCodeTextBoxColumnPx
    Private WithEvents colDelflg As Controls.DgvNumericTextBoxColumnPx
    Private WithEvents lblBottomBorder_l As Libs.Controls.BorderLabel
    Private WithEvents pnlConsoleArea As System.Windows.Forms.Panel
    Private WithEvents lblTitle_l As System.Windows.Forms.Label
    Private WithEvents tbStandard As Libs.Controls.ToolStripEx
    Private WithEvents btnStdBack As System.Windows.Forms.ToolStripButton
    Private WithEvents btnStdExportFile As System.Windows.Forms.ToolStripButton
    Private WithEvents btnStdZ90 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents btnStdRegist As System.Windows.Forms.ToolStripButton
    Private WithEvents btnStdCheck As System.Windows.Forms.ToolStripButton
    Private WithEvents bsIdkt As System.Windows.Forms.BindingSource
End Class
