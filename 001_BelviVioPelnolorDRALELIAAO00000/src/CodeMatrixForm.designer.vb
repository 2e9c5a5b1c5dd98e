<System.ComponentModel.ToolboxItem(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CodeMatrixForm
    Inherits BelviVio.Pelnolor.DRALELIA.AO00000.Controls.UserForm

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
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnCopyMtrx = New System.Windows.Forms.Button()
        Me.btnVACUUM = New System.Windows.Forms.Button()
        Me.btnMarquee = New System.Windows.Forms.Button()
        Me.btnGetDSysVer = New System.Windows.Forms.Button()
        Me.CodeTextBox1 = New BelviVio.Pelnolor.Libs.Controls.NLCodeTextBox()
        Me.btnBench1 = New System.Windows.Forms.Button()
        Me.btnBench2 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBack.Location = New System.Drawing.Point(3, 360)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(75, 41)
        Me.btnBack.TabIndex = 1
        Me.btnBack.Text = "Back"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnCopyMtrx
        '
        Me.btnCopyMtrx.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopyMtrx.ForeColor = System.Drawing.Color.DarkViolet
        Me.btnCopyMtrx.Location = New System.Drawing.Point(792, 360)
        Me.btnCopyMtrx.Name = "btnCopyMtrx"
        Me.btnCopyMtrx.Size = New System.Drawing.Size(145, 41)
        Me.btnCopyMtrx.TabIndex = 3
        Me.btnCopyMtrx.Text = "Copy Matrix"
        Me.btnCopyMtrx.UseVisualStyleBackColor = True
        '
        'btnVACUUM
        '
        Me.btnVACUUM.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVACUUM.Location = New System.Drawing.Point(1094, 360)
        Me.btnVACUUM.Name = "btnVACUUM"
        Me.btnVACUUM.Size = New System.Drawing.Size(145, 41)
        Me.btnVACUUM.TabIndex = 5
        Me.btnVACUUM.Text = "VACUUM"
        Me.btnVACUUM.UseVisualStyleBackColor = True
        '
        'btnMarquee
        '
        Me.btnMarquee.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMarquee.Location = New System.Drawing.Point(641, 360)
        Me.btnMarquee.Name = "btnMarquee"
        Me.btnMarquee.Size = New System.Drawing.Size(145, 41)
        Me.btnMarquee.TabIndex = 2
        Me.btnMarquee.Text = "Marquee"
        Me.btnMarquee.UseVisualStyleBackColor = True
        '
        'btnGetDSysVer
        '
        Me.btnGetDSysVer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGetDSysVer.Location = New System.Drawing.Point(943, 360)
        Me.btnGetDSysVer.Name = "btnGetDSysVer"
        Me.btnGetDSysVer.Size = New System.Drawing.Size(145, 41)
        Me.btnGetDSysVer.TabIndex = 4
        Me.btnGetDSysVer.Text = "GetDSysVer"
        Me.btnGetDSysVer.UseVisualStyleBackColor = True
        '
        'CodeTextBox1
        '
        Me.CodeTextBox1.CodeLength = 2
        Me.CodeTextBox1.CodeMember = ""
        Me.CodeTextBox1.Location = New System.Drawing.Point(12, 43)
        Me.CodeTextBox1.Name = "CodeTextBox1"
        Me.CodeTextBox1.Size = New System.Drawing.Size(213, 22)
        Me.CodeTextBox1.TabIndex = 1
        Me.CodeTextBox1.TextMember = ""
        '
        'btnBench1
        '
        Me.btnBench1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBench1.Location = New System.Drawing.Point(943, 313)
        Me.btnBench1.Name = "btnBench1"
        Me.btnBench1.Size = New System.Drawing.Size(145, 41)
        Me.btnBench1.TabIndex = 6
        Me.btnBench1.Text = "Bench1"
        Me.btnBench1.UseVisualStyleBackColor = True
        '
        'btnBench2
        '
        Me.btnBench2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBench2.Location = New System.Drawing.Point(1094, 313)
        Me.btnBench2.Name = "btnBench2"
        Me.btnBench2.Size = New System.Drawing.Size(145, 41)
        Me.btnBench2.TabIndex = 7
        Me.btnBench2.Text = "Bench2"
        Me.btnBench2.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.ListBox1)
        Me.Panel1.Controls.Add(Me.TextBox2)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Controls.Add(Me.CodeTextBox1)
        Me.Panel1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Panel1.Location = New System.Drawing.Point(20, 20)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(581, 302)
        Me.Panel1.TabIndex = 0
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(174, 263)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 26)
        Me.Button3.TabIndex = 6
        Me.Button3.TabStop = False
        Me.Button3.Text = "Clear"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(93, 263)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 26)
        Me.Button2.TabIndex = 5
        Me.Button2.TabStop = False
        Me.Button2.Text = "←Index"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 263)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 26)
        Me.Button1.TabIndex = 4
        Me.Button1.TabStop = False
        Me.Button1.Text = "←Code"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.ItemHeight = 15
        Me.ListBox1.Location = New System.Drawing.Point(283, 15)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(279, 274)
        Me.ListBox1.TabIndex = 3
        Me.ListBox1.TabStop = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(12, 71)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(213, 22)
        Me.TextBox2.TabIndex = 2
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(12, 15)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(213, 22)
        Me.TextBox1.TabIndex = 0
        '
        'CodeMatrixForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ContentName = "テスト"
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnBench2)
        Me.Controls.Add(Me.btnBench1)
        Me.Controls.Add(Me.btnGetDSysVer)
        Me.Controls.Add(Me.btnMarquee)
        Me.Controls.Add(Me.btnVACUUM)
        Me.Controls.Add(Me.btnCopyMtrx)
        Me.Controls.Add(Me.btnBack)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.Name = "CodeMatrixForm"
        Me.Size = New System.Drawing.Size(1242, 404)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#Region "PROPERTY: btnBack"
    Private WithEvents btnBack As System.Windows.Forms.Button
#End Region '//PROPERTY: btnBack

#Region "PROPERTY: btnCopyMtrx"
    Private WithEvents btnCopyMtrx As System.Windows.Forms.Button
#End Region '//PROPERTY: btnCopyMtrx

#Region "PROPERTY: btnVACUUM"
    Private WithEvents btnVACUUM As System.Windows.Forms.Button
#End Region '//PROPERTY: btnVACUUM

#Region "PROPERTY: btnMarquee"
    Private WithEvents btnMarquee As System.Windows.Forms.Button
#End Region '//PROPERTY: btnMarquee

#Region "PROPERTY: btnGetDSysVer"
    Private WithEvents btnGetDSysVer As System.Windows.Forms.Button
#End Region '//PROPERTY: btnGetDSysVer

#Region "PROPERTY: btnBench1"
    Private WithEvents btnBench1 As System.Windows.Forms.Button
#End Region '//PROPERTY: btnBench1

    Private WithEvents btnBench2 As System.Windows.Forms.Button
    Private WithEvents CodeTextBox1 As BelviVio.Pelnolor.Libs.Controls.NLCodeTextBox
    Private WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents ListBox1 As System.Windows.Forms.ListBox
    Private WithEvents TextBox2 As System.Windows.Forms.TextBox
    Private WithEvents TextBox1 As System.Windows.Forms.TextBox
    Private WithEvents Button3 As System.Windows.Forms.Button
    Private WithEvents Button2 As System.Windows.Forms.Button
    Private WithEvents Button1 As System.Windows.Forms.Button
End Class
