<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
<System.ComponentModel.ToolboxItem(False)>
Partial Class EnvironmentSettingsForm2
    Inherits BelviVio.Pelnolor.DRALELIA.AO00000.Controls.UserForm_ChildPage

    'UserControl1 はコンポーネント コンストラクターをオーバーライドしてコンポーネント一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DtpCellInfo1 As New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo2 As New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo3 As New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo4 As New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo5 As New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo6 As New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo7 As New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo8 As New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo9 As New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DfcStdColors1 As New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors2 As New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors3 As New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Me.dtpEnv = New BelviVio.Pelnolor.Libs.Controls.DrawTablePanel()
        Me.chkAutoInputHistory = New System.Windows.Forms.CheckBox()
        Me.txtDefaultTdkdDataDir = New BelviVio.Pelnolor.Libs.Controls.PelnolorTextBox()
        Me.btnDefaultTdkdDataDir = New BelviVio.Pelnolor.Libs.Controls.PelnolorFlatButton()
        Me.numIdentNo = New BelviVio.Pelnolor.Libs.Controls.PelnolorNumericTextBox()
        Me.pnlClient = New BelviVio.Pelnolor.Libs.Controls.ManualScrollPanel()
        Me.dlgFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.dtpEnv.SuspendLayout()
        Me.pnlClient.SuspendLayout()
        Me.SuspendLayout()
        '
        'dtpEnv
        '
        Me.dtpEnv.BorderColor = System.Drawing.Color.Silver
        DtpCellInfo1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo1.Key = "#"
        DtpCellInfo1.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo1.Text = "既定のデータフォルダ"
        DtpCellInfo1.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo2.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 1)
        DtpCellInfo2.Key = "#"
        DtpCellInfo2.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo2.Text = "次回の識別番号"
        DtpCellInfo2.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo3.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo3.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 2)
        DtpCellInfo3.Key = "#"
        DtpCellInfo3.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo3.Text = "前回の入力値"
        DtpCellInfo3.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo4.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo4.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 3)
        DtpCellInfo4.Key = "#"
        DtpCellInfo4.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo4.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo5.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo5.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) _
                    Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo5.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 0)
        DtpCellInfo5.ColumnSpan = 5
        DtpCellInfo5.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo6.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo6.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) _
                    Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo6.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 1)
        DtpCellInfo6.ColumnSpan = 5
        DtpCellInfo6.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo7.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo7.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) _
                    Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo7.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 2)
        DtpCellInfo7.ColumnSpan = 5
        DtpCellInfo7.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo8.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo8.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) _
                    Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo8.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 3)
        DtpCellInfo8.ColumnSpan = 5
        DtpCellInfo8.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo9.BackColor = System.Drawing.Color.Empty
        DtpCellInfo9.BorderEdge = BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top
        DtpCellInfo9.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 4)
        DtpCellInfo9.ColumnSpan = 5
        DtpCellInfo9.Key = "-"
        Me.dtpEnv.CellInfos.AddRange(New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo() {DtpCellInfo1, DtpCellInfo2, DtpCellInfo3, DtpCellInfo4, DtpCellInfo5, DtpCellInfo6, DtpCellInfo7, DtpCellInfo8, DtpCellInfo9})
        Me.dtpEnv.ColumnCount = 5
        Me.dtpEnv.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.dtpEnv.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.dtpEnv.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.dtpEnv.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.dtpEnv.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.dtpEnv.Controls.Add(Me.chkAutoInputHistory, 1, 2)
        Me.dtpEnv.Controls.Add(Me.txtDefaultTdkdDataDir, 1, 0)
        Me.dtpEnv.Controls.Add(Me.btnDefaultTdkdDataDir, 4, 0)
        Me.dtpEnv.Controls.Add(Me.numIdentNo, 1, 1)
        Me.dtpEnv.Dock = System.Windows.Forms.DockStyle.Top
        Me.dtpEnv.Location = New System.Drawing.Point(0, 0)
        Me.dtpEnv.Name = "dtpEnv"
        Me.dtpEnv.RowCount = 7
        Me.dtpEnv.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.dtpEnv.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.dtpEnv.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.dtpEnv.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.dtpEnv.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.dtpEnv.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.dtpEnv.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.dtpEnv.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.dtpEnv.Size = New System.Drawing.Size(1202, 226)
        Me.dtpEnv.TabIndex = 0
        '
        'chkAutoInputHistory
        '
        Me.chkAutoInputHistory.AutoSize = True
        Me.chkAutoInputHistory.BackColor = System.Drawing.Color.Snow
        Me.chkAutoInputHistory.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.chkAutoInputHistory.Location = New System.Drawing.Point(189, 79)
        Me.chkAutoInputHistory.Margin = New System.Windows.Forms.Padding(9, 7, 0, 0)
        Me.chkAutoInputHistory.Name = "chkAutoInputHistory"
        Me.chkAutoInputHistory.Size = New System.Drawing.Size(124, 23)
        Me.chkAutoInputHistory.TabIndex = 3
        Me.chkAutoInputHistory.Text = "自動で設定する"
        Me.chkAutoInputHistory.UseVisualStyleBackColor = False
        '
        'txtDefaultTdkdDataDir
        '
        Me.txtDefaultTdkdDataDir.BackColor = System.Drawing.Color.White
        Me.dtpEnv.SetColumnSpan(Me.txtDefaultTdkdDataDir, 3)
        Me.txtDefaultTdkdDataDir.DfcStdColors = DfcStdColors1
        Me.txtDefaultTdkdDataDir.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtDefaultTdkdDataDir.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.txtDefaultTdkdDataDir.Location = New System.Drawing.Point(186, 5)
        Me.txtDefaultTdkdDataDir.Margin = New System.Windows.Forms.Padding(6, 5, 2, 0)
        Me.txtDefaultTdkdDataDir.MaxLength = 260
        Me.txtDefaultTdkdDataDir.Name = "txtDefaultTdkdDataDir"
        Me.txtDefaultTdkdDataDir.Size = New System.Drawing.Size(974, 27)
        Me.txtDefaultTdkdDataDir.TabIndex = 0
        Me.txtDefaultTdkdDataDir.Text = "_FILES"
        '
        'btnDefaultTdkdDataDir
        '
        Me.btnDefaultTdkdDataDir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDefaultTdkdDataDir.CaptionText = "..."
        Me.btnDefaultTdkdDataDir.DfcStdColors = DfcStdColors2
        Me.btnDefaultTdkdDataDir.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btnDefaultTdkdDataDir.Location = New System.Drawing.Point(1166, 5)
        Me.btnDefaultTdkdDataDir.Margin = New System.Windows.Forms.Padding(0, 5, 4, 0)
        Me.btnDefaultTdkdDataDir.Name = "btnDefaultTdkdDataDir"
        Me.btnDefaultTdkdDataDir.Size = New System.Drawing.Size(32, 27)
        Me.btnDefaultTdkdDataDir.TabIndex = 1
        Me.btnDefaultTdkdDataDir.TabStop = False
        '
        'numIdentNo
        '
        Me.numIdentNo.BackColor = System.Drawing.Color.White
        Me.numIdentNo.DfcStdColors = DfcStdColors3
        Me.numIdentNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.numIdentNo.Location = New System.Drawing.Point(186, 41)
        Me.numIdentNo.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.numIdentNo.MaxLength = 5
        Me.numIdentNo.Name = "numIdentNo"
        Me.numIdentNo.Size = New System.Drawing.Size(50, 27)
        Me.numIdentNo.TabIndex = 2
        Me.numIdentNo.Text = "12345"
        '
        'pnlClient
        '
        Me.pnlClient.AutoScrollControlIntoView = True
        Me.pnlClient.Controls.Add(Me.dtpEnv)
        Me.pnlClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlClient.Font = New System.Drawing.Font("Meiryo UI", 11.25!)
        Me.pnlClient.Location = New System.Drawing.Point(0, 0)
        Me.pnlClient.Name = "pnlClient"
        Me.pnlClient.Size = New System.Drawing.Size(1202, 422)
        Me.pnlClient.TabIndex = 0
        '
        'EnvironmentSettingsForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ContentName = "環境情報"
        Me.Controls.Add(Me.pnlClient)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.Name = "EnvironmentSettingsForm2"
        Me.Size = New System.Drawing.Size(1202, 422)
        Me.dtpEnv.ResumeLayout(False)
        Me.dtpEnv.PerformLayout()
        Me.pnlClient.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents dlgFolder As System.Windows.Forms.FolderBrowserDialog
    Private WithEvents pnlClient As Libs.Controls.ManualScrollPanel
    Private WithEvents dtpEnv As Libs.Controls.DrawTablePanel
    Private WithEvents txtDefaultTdkdDataDir As Libs.Controls.PelnolorTextBox
    Private WithEvents btnDefaultTdkdDataDir As Libs.Controls.PelnolorFlatButton
    Private WithEvents numIdentNo As Libs.Controls.PelnolorNumericTextBox
    Private WithEvents chkAutoInputHistory As System.Windows.Forms.CheckBox
End Class
