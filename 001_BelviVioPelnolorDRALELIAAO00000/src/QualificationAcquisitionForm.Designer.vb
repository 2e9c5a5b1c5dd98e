<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(False)> _
Partial Class QualificationAcquisitionForm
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ctnClient = New Pelnolor.Libs.Controls.BorderContainer()
        Me.lblTdkdClsName = New Pelnolor.Libs.Controls.BorderLabel()
        Me.lblTdkdClsName_l = New System.Windows.Forms.Label()
        Me.ctnClient.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctnClient
        '
        Me.ctnClient.BorderColor = System.Drawing.Color.Silver
        Me.ctnClient.Controls.Add(Me.lblTdkdClsName)
        Me.ctnClient.Controls.Add(Me.lblTdkdClsName_l)
        Me.ctnClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctnClient.Font = New System.Drawing.Font("Meiryo UI", 11.25!)
        Me.ctnClient.Location = New System.Drawing.Point(0, 0)
        Me.ctnClient.Name = "ctnClient"
        Me.ctnClient.Size = New System.Drawing.Size(884, 49)
        Me.ctnClient.TabIndex = 0
        Me.ctnClient.TabStop = False
        '
        'lblTdkdClsName
        '
        Me.lblTdkdClsName.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTdkdClsName.BorderColor = System.Drawing.Color.Silver
        Me.lblTdkdClsName.Location = New System.Drawing.Point(74, 11)
        Me.lblTdkdClsName.Name = "lblTdkdClsName"
        Me.lblTdkdClsName.Padding = New System.Windows.Forms.Padding(4, 0, 2, 0)
        Me.lblTdkdClsName.Size = New System.Drawing.Size(248, 27)
        Me.lblTdkdClsName.TabIndex = 1
        Me.lblTdkdClsName.Text = "加入者資格取得届"
        Me.lblTdkdClsName.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'lblTdkdClsName_l
        '
        Me.lblTdkdClsName_l.AutoSize = True
        Me.lblTdkdClsName_l.Location = New System.Drawing.Point(2, 13)
        Me.lblTdkdClsName_l.Name = "lblTdkdClsName_l"
        Me.lblTdkdClsName_l.Size = New System.Drawing.Size(69, 19)
        Me.lblTdkdClsName_l.TabIndex = 0
        Me.lblTdkdClsName_l.Text = "届書名称"
        '
        'QualificationAcquisitionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.Controls.Add(Me.ctnClient)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.Name = "QualificationAcquisitionForm"
        Me.Size = New System.Drawing.Size(884, 49)
        Me.ctnClient.ResumeLayout(False)
        Me.ctnClient.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents ctnClient As Pelnolor.Libs.Controls.BorderContainer
    Private WithEvents lblTdkdClsName_l As Label
    Private WithEvents lblTdkdClsName As Pelnolor.Libs.Controls.BorderLabel
End Class
