<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(False)> _
Partial Class ListFilterForm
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
        Me.btnFilter = New System.Windows.Forms.Button()
        Me.txtKeyword = New System.Windows.Forms.TextBox()
        Me.lblKeyword_l = New System.Windows.Forms.Label()
        Me.ctnClient.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctnClient
        '
        Me.ctnClient.BorderColor = System.Drawing.Color.Silver
        Me.ctnClient.Controls.Add(Me.btnFilter)
        Me.ctnClient.Controls.Add(Me.txtKeyword)
        Me.ctnClient.Controls.Add(Me.lblKeyword_l)
        Me.ctnClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctnClient.Font = New System.Drawing.Font("Meiryo UI", 11.25!)
        Me.ctnClient.Location = New System.Drawing.Point(0, 0)
        Me.ctnClient.Name = "ctnClient"
        Me.ctnClient.Size = New System.Drawing.Size(884, 49)
        Me.ctnClient.TabIndex = 0
        Me.ctnClient.TabStop = False
        '
        'lblKeyword_l
        '
        Me.lblKeyword_l.AutoSize = True
        Me.lblKeyword_l.Location = New System.Drawing.Point(2, 13)
        Me.lblKeyword_l.Name = "lblKeyword_l"
        Me.lblKeyword_l.TabIndex = 0
        Me.lblKeyword_l.Text = "加入者番号・氏名"
        '
        'txtKeyword
        '
        Me.txtKeyword.Location = New System.Drawing.Point(140, 10)
        Me.txtKeyword.Name = "txtKeyword"
        Me.txtKeyword.Size = New System.Drawing.Size(248, 27)
        Me.txtKeyword.TabIndex = 1
        '
        'btnFilter
        '
        Me.btnFilter.Location = New System.Drawing.Point(396, 9)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(80, 29)
        Me.btnFilter.TabIndex = 2
        Me.btnFilter.Text = "検索"
        '
        'ListFilterForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.Controls.Add(Me.ctnClient)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.Name = "ListFilterForm"
        Me.Size = New System.Drawing.Size(884, 49)
        Me.ctnClient.ResumeLayout(False)
        Me.ctnClient.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents ctnClient As Pelnolor.Libs.Controls.BorderContainer
    Private WithEvents lblKeyword_l As Label
    Private WithEvents txtKeyword As TextBox
    Private WithEvents btnFilter As Button
End Class
