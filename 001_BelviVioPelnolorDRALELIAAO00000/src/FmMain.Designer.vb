<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmMain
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
        Me.pnlClient = New BelviVio.Pelnolor.Libs.UserContents.UfOwnerPanel()
        Me.ctnStatus = New BelviVio.Pelnolor.Libs.Controls.BorderContainer()
        Me.msgMessage = New BelviVio.Pelnolor.Libs.Controls.PelnolorMarqueeMessageBar()
        Me.ctnStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlClient
        '
        Me.pnlClient.BackColor = System.Drawing.SystemColors.Control
        Me.pnlClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlClient.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.pnlClient.Location = New System.Drawing.Point(0, 0)
        Me.pnlClient.Name = "pnlClient"
        Me.pnlClient.Size = New System.Drawing.Size(1240, 718)
        Me.pnlClient.TabIndex = 4
        '
        'ctnStatus
        '
        Me.ctnStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(143, Byte), Integer))
        Me.ctnStatus.BorderEdge = BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top
        Me.ctnStatus.Controls.Add(Me.msgMessage)
        Me.ctnStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ctnStatus.Font = New System.Drawing.Font("Meiryo UI", 10.0!)
        Me.ctnStatus.Location = New System.Drawing.Point(0, 718)
        Me.ctnStatus.Name = "ctnStatus"
        Me.ctnStatus.Size = New System.Drawing.Size(1240, 34)
        Me.ctnStatus.TabIndex = 5
        Me.ctnStatus.TabStop = False
        '
        'msgMessage
        '
        Me.msgMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.msgMessage.BackColor = System.Drawing.Color.White
        Me.msgMessage.Location = New System.Drawing.Point(2, 4)
        Me.msgMessage.Name = "msgMessage"
        Me.msgMessage.Padding = New System.Windows.Forms.Padding(5, 0, 5, 2)
        Me.msgMessage.Size = New System.Drawing.Size(1236, 27)
        Me.msgMessage.TabIndex = 0
        Me.msgMessage.Text = "Message"
        '
        'FmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1240, 752)
        Me.Controls.Add(Me.pnlClient)
        Me.Controls.Add(Me.ctnStatus)
        Me.MinimumSize = New System.Drawing.Size(768, 540)
        Me.Name = "FmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ctnStatus.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents ctnStatus As BelviVio.Pelnolor.Libs.Controls.BorderContainer
    Private WithEvents pnlClient As BelviVio.Pelnolor.Libs.UserContents.UfOwnerPanel
    Private WithEvents msgMessage As BelviVio.Pelnolor.Libs.Controls.PelnolorMarqueeMessageBar
End Class
