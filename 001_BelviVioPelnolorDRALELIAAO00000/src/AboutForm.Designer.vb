<System.ComponentModel.ToolboxItem(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutForm
    Inherits Controls.UserForm_ChildPage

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
        Dim cellProduct As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim cellIdktFormatVersion_1 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo
        Dim cellIdktFormatVersion_2 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo
        Dim cellIdktFormatVersion_3 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo
        Dim cellIdktFormatVersion_4 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo
        Dim cellIdktFormatVersion_5 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo
        Dim DtpCellInfo1 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo
        Dim cellIdktFormatVersion_Name As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim cellIdktFormatVersion_Product As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim cellIdktFormatVersion_TdkdFormatVersion As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim cellIdktFormatVersion_IdktFormatVersion As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim cellIdktFormatVersion_ProgramVersion As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim cellIdktFormatVersion_Note As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim cellTdkdFormatVersion As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim cellIdktFormatVersion As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        cellIdktFormatVersion_1 = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        cellIdktFormatVersion_2 = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        cellIdktFormatVersion_3 = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        cellIdktFormatVersion_4 = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        cellIdktFormatVersion_5 = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        DtpCellInfo1 = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Me.dtpAbout = New BelviVio.Pelnolor.Libs.Controls.DrawTablePanel()
        Me.pnlClient = New BelviVio.Pelnolor.Libs.Controls.ManualScrollPanel()
        Me.pnlClient.SuspendLayout()
        Me.SuspendLayout()
        '
        'dtpAbout
        '
        Me.dtpAbout.BorderColor = System.Drawing.Color.Silver
        cellProduct.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        cellProduct.Key = "#"
        cellProduct.Padding = New System.Windows.Forms.Padding(2, 5, 8, 0)
        cellProduct.Text = "プロダクト"
        cellProduct.TextAlign = System.Drawing.ContentAlignment.TopRight
        cellIdktFormatVersion_Name.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        cellIdktFormatVersion_Name.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 1)
        cellIdktFormatVersion_Name.Key = "#"
        cellIdktFormatVersion_Name.Padding = New System.Windows.Forms.Padding(2, 5, 8, 0)
        cellIdktFormatVersion_Name.Text = "適用届出データ フォーマット"
        cellIdktFormatVersion_Name.TextAlign = System.Drawing.ContentAlignment.TopRight
        cellIdktFormatVersion_Product.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        cellIdktFormatVersion_Product.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 2)
        cellIdktFormatVersion_Product.Key = "#"
        cellIdktFormatVersion_Product.Padding = New System.Windows.Forms.Padding(2, 5, 8, 0)
        cellIdktFormatVersion_Product.Text = "事業所変更　フォーマット"
        cellIdktFormatVersion_Product.TextAlign = System.Drawing.ContentAlignment.TopRight
        cellIdktFormatVersion_TdkdFormatVersion.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        cellIdktFormatVersion_TdkdFormatVersion.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 3)
        cellIdktFormatVersion_TdkdFormatVersion.Key = "#"
        cellIdktFormatVersion_TdkdFormatVersion.Padding = New System.Windows.Forms.Padding(2, 5, 8, 0)
        cellIdktFormatVersion_TdkdFormatVersion.Text = "異動記録訂正　フォーマット"
        cellIdktFormatVersion_TdkdFormatVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
        cellIdktFormatVersion_IdktFormatVersion.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        cellIdktFormatVersion_IdktFormatVersion.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 4)
        cellIdktFormatVersion_IdktFormatVersion.Key = "#"
        cellIdktFormatVersion_IdktFormatVersion.Padding = New System.Windows.Forms.Padding(2, 5, 8, 0)
        cellIdktFormatVersion_IdktFormatVersion.Text = "プログラム バージョン"
        cellIdktFormatVersion_IdktFormatVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
        cellIdktFormatVersion_ProgramVersion.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        cellIdktFormatVersion_ProgramVersion.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 5)
        cellIdktFormatVersion_ProgramVersion.Key = "#"
        cellIdktFormatVersion_ProgramVersion.Padding = New System.Windows.Forms.Padding(2, 5, 8, 0)
        cellIdktFormatVersion_ProgramVersion.Text = "ユーザーデータ バージョン"
        cellIdktFormatVersion_ProgramVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
        cellIdktFormatVersion_Note.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        cellIdktFormatVersion_Note.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 6)
        cellIdktFormatVersion_Note.Key = "#"
        cellIdktFormatVersion_Note.Padding = New System.Windows.Forms.Padding(2, 5, 8, 0)
        cellIdktFormatVersion_Note.Text = "システムデータ バージョン"
        cellIdktFormatVersion_Note.TextAlign = System.Drawing.ContentAlignment.TopRight
        cellTdkdFormatVersion.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        cellTdkdFormatVersion.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Bottom) _
            Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        cellTdkdFormatVersion.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 0)
        cellTdkdFormatVersion.ColumnSpan = 2
        cellTdkdFormatVersion.Key = "$ProductTitle"
        cellTdkdFormatVersion.Padding = New System.Windows.Forms.Padding(5, 5, 8, 0)
        cellIdktFormatVersion.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        cellIdktFormatVersion.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Bottom) _
            Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        cellIdktFormatVersion.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 1)
        cellIdktFormatVersion.ColumnSpan = 2
        cellIdktFormatVersion.Key = "$TdkdFormatVersion"
        cellIdktFormatVersion.Padding = New System.Windows.Forms.Padding(5, 5, 8, 0)
        cellIdktFormatVersion_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        cellIdktFormatVersion_1.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Bottom) _
            Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        cellIdktFormatVersion_1.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 2)
        cellIdktFormatVersion_1.ColumnSpan = 2
        cellIdktFormatVersion_1.Key = "$JgyoFormatVersion"
        cellIdktFormatVersion_1.Padding = New System.Windows.Forms.Padding(5, 5, 8, 0)
        cellIdktFormatVersion_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        cellIdktFormatVersion_2.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Bottom) _
            Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        cellIdktFormatVersion_2.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 3)
        cellIdktFormatVersion_2.ColumnSpan = 2
        cellIdktFormatVersion_2.Key = "$IdktFormatVersion"
        cellIdktFormatVersion_2.Padding = New System.Windows.Forms.Padding(5, 5, 8, 0)
        cellIdktFormatVersion_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        cellIdktFormatVersion_3.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Bottom) _
            Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        cellIdktFormatVersion_3.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 4)
        cellIdktFormatVersion_3.ColumnSpan = 2
        cellIdktFormatVersion_3.Key = "$ProgramVersion"
        cellIdktFormatVersion_3.Padding = New System.Windows.Forms.Padding(5, 5, 8, 0)
        cellIdktFormatVersion_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        cellIdktFormatVersion_4.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Bottom) _
            Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        cellIdktFormatVersion_4.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 5)
        cellIdktFormatVersion_4.ColumnSpan = 2
        cellIdktFormatVersion_4.Key = "$DUsrVersion"
        cellIdktFormatVersion_4.Padding = New System.Windows.Forms.Padding(5, 5, 8, 0)
        cellIdktFormatVersion_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        cellIdktFormatVersion_5.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Bottom) _
            Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        cellIdktFormatVersion_5.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 6)
        cellIdktFormatVersion_5.ColumnSpan = 2
        cellIdktFormatVersion_5.Key = "$DSysVersion"
        cellIdktFormatVersion_5.Padding = New System.Windows.Forms.Padding(5, 5, 8, 0)
        DtpCellInfo1.BackColor = System.Drawing.Color.Empty
        DtpCellInfo1.BorderEdge = BelviVio.Pelnolor.Libs.Controls.BorderEdges.Bottom
        DtpCellInfo1.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 7)
        DtpCellInfo1.ColumnSpan = 3
        DtpCellInfo1.Key = "-"
        Me.dtpAbout.CellInfos.AddRange(New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo() {cellProduct, cellIdktFormatVersion_Name, cellIdktFormatVersion_Product, cellIdktFormatVersion_TdkdFormatVersion, cellIdktFormatVersion_IdktFormatVersion, cellIdktFormatVersion_ProgramVersion, cellIdktFormatVersion_Note, cellTdkdFormatVersion, cellIdktFormatVersion, cellIdktFormatVersion_1, cellIdktFormatVersion_2, cellIdktFormatVersion_3, cellIdktFormatVersion_4, cellIdktFormatVersion_5, DtpCellInfo1})
        Me.dtpAbout.ColumnCount = 3
        Me.dtpAbout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 191.0!))
        Me.dtpAbout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.dtpAbout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.dtpAbout.Dock = System.Windows.Forms.DockStyle.Top
        Me.dtpAbout.Location = New System.Drawing.Point(0, 0)
        Me.dtpAbout.Name = "dtpAbout"
        Me.dtpAbout.RowCount = 8
        Me.dtpAbout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.dtpAbout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.dtpAbout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.dtpAbout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.dtpAbout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.dtpAbout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.dtpAbout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.dtpAbout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.dtpAbout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.dtpAbout.Size = New System.Drawing.Size(1202, 287)
        Me.dtpAbout.TabIndex = 0
        '
        'pnlClient
        '
        Me.pnlClient.AutoScrollControlIntoView = True
        Me.pnlClient.Controls.Add(Me.dtpAbout)
        Me.pnlClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlClient.Font = New System.Drawing.Font("Meiryo UI", 11.25!)
        Me.pnlClient.Location = New System.Drawing.Point(0, 0)
        Me.pnlClient.Name = "pnlClient"
        Me.pnlClient.Size = New System.Drawing.Size(1202, 370)
        Me.pnlClient.TabIndex = 0
        '
        'AboutForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ContentName = "このプログラムについて"
        Me.Controls.Add(Me.pnlClient)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.Name = "AboutForm"
        Me.Size = New System.Drawing.Size(1202, 370)
        Me.pnlClient.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents pnlClient As BelviVio.Pelnolor.Libs.Controls.ManualScrollPanel
    Private WithEvents dtpAbout As BelviVio.Pelnolor.Libs.Controls.DrawTablePanel
End Class
