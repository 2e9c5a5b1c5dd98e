<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JgyoInfoPage
    Inherits BelviVio.Pelnolor.DRALELIA.AO00000.Controls.UserForm_ChildPage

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
        Dim DtpCellInfo20 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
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
        Dim DtpCellInfo32 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo33 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo34 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo35 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo36 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo37 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo38 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo39 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo40 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo41 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo42 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo43 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DtpCellInfo44 As BelviVio.Pelnolor.Libs.Controls.DtpCellInfo = New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo()
        Dim DfcStdColors1 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors2 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors3 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors4 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors5 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors6 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors7 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors8 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors9 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors10 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors11 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors12 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors13 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors14 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors15 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors16 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Dim DfcStdColors17 As BelviVio.Pelnolor.Libs.Controls.DfcStdColors = New BelviVio.Pelnolor.Libs.Controls.DfcStdColors()
        Me.dtpJgyo = New BelviVio.Pelnolor.Libs.Controls.DrawTablePanel()
        Me.chkUseN2 = New System.Windows.Forms.CheckBox()
        Me.txtAddrKj = New BelviVio.Pelnolor.Libs.Controls.PelnolorMaxBytesTextBox()
        Me.numJgyoNo = New BelviVio.Pelnolor.Libs.Controls.PelnolorNumericTextBox()
        Me.txtJgyoNameKj = New BelviVio.Pelnolor.Libs.Controls.PelnolorMaxBytesTextBox()
        Me.txtPostalCode = New BelviVio.Pelnolor.Libs.Controls.PelnolorTextBox()
        Me.txtTelNo = New BelviVio.Pelnolor.Libs.Controls.PelnolorTextBox()
        Me.txtSimeiKj = New BelviVio.Pelnolor.Libs.Controls.PelnolorMaxBytesTextBox()
        Me.txtDaikouSimeiKj = New BelviVio.Pelnolor.Libs.Controls.PelnolorMaxBytesTextBox()
        Me.txtJgyoPostalCode = New BelviVio.Pelnolor.Libs.Controls.PelnolorTextBox()
        Me.txtHoujinNo = New BelviVio.Pelnolor.Libs.Controls.PelnolorTextBox()
        Me.txtItakuNameKj = New BelviVio.Pelnolor.Libs.Controls.PelnolorMaxBytesTextBox()
        Me.txtToiawaseTelNo = New BelviVio.Pelnolor.Libs.Controls.PelnolorTextBox()
        Me.txtKetteiSoufuAddrKj = New BelviVio.Pelnolor.Libs.Controls.PelnolorMaxBytesTextBox()
        Me.txtKetteiSoufuPostalCode = New BelviVio.Pelnolor.Libs.Controls.PelnolorTextBox()
        Me.txtKetteiSoufuNameKj = New BelviVio.Pelnolor.Libs.Controls.PelnolorMaxBytesTextBox()
        Me.txtSoufuAddrKj = New BelviVio.Pelnolor.Libs.Controls.PelnolorMaxBytesTextBox()
        Me.txtJgyoAddrKj = New BelviVio.Pelnolor.Libs.Controls.PelnolorMaxBytesTextBox()
        Me.chkUseKettei = New System.Windows.Forms.CheckBox()
        Me.chkUseToisawase = New System.Windows.Forms.CheckBox()
        Me.txtSoufuPostalCode = New BelviVio.Pelnolor.Libs.Controls.PelnolorTextBox()
        Me.chkUseSoufu = New System.Windows.Forms.CheckBox()
        Me.pnlClient = New BelviVio.Pelnolor.Libs.Controls.ManualScrollPanel()
        Me.dtpJgyo.SuspendLayout()
        Me.pnlClient.SuspendLayout()
        Me.SuspendLayout()
        '
        'dtpJgyo
        '
        Me.dtpJgyo.BorderColor = System.Drawing.Color.Silver
        DtpCellInfo1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo1.Key = "#JgyoNo"
        DtpCellInfo1.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo1.Text = "事業所番号"
        DtpCellInfo1.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo2.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 1)
        DtpCellInfo2.Key = "#JgyoNameKj"
        DtpCellInfo2.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo2.Text = "事業所名称"
        DtpCellInfo2.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo3.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo3.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 2)
        DtpCellInfo3.Key = "#PostalCode"
        DtpCellInfo3.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo3.Text = "郵便番号"
        DtpCellInfo3.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo4.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo4.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 3)
        DtpCellInfo4.Key = "#AddrKj"
        DtpCellInfo4.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo4.Text = "事業所所在地"
        DtpCellInfo4.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo5.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo5.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 4)
        DtpCellInfo5.Key = "#TelNo"
        DtpCellInfo5.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo5.Text = "電話番号"
        DtpCellInfo5.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo6.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo6.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 5)
        DtpCellInfo6.Key = "#SimeiKj"
        DtpCellInfo6.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo6.Text = "事業主氏名"
        DtpCellInfo6.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo7.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo7.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 6)
        DtpCellInfo7.Key = "#DaikouSimeiKj"
        DtpCellInfo7.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo7.Text = "代理人氏名"
        DtpCellInfo7.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo8.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo8.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 7)
        DtpCellInfo8.Key = "#UseN2"
        DtpCellInfo8.Padding = New System.Windows.Forms.Padding(0, 6, 8, 0)
        DtpCellInfo8.Text = "第２年金 取扱有無"
        DtpCellInfo8.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo9.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo9.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 8)
        DtpCellInfo9.Key = "#JgyoPostalCode"
        DtpCellInfo9.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo9.Text = "事業主郵便番号"
        DtpCellInfo9.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo10.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo10.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 9)
        DtpCellInfo10.Key = "#JgyoAddrKj"
        DtpCellInfo10.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo10.Text = "事業主住所"
        DtpCellInfo10.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo11.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo11.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 10)
        DtpCellInfo11.ForeColor = System.Drawing.Color.OrangeRed
        DtpCellInfo11.Key = "#UseSoufu"
        DtpCellInfo11.Padding = New System.Windows.Forms.Padding(0, 6, 8, 0)
        DtpCellInfo11.Text = "事業所所在地情報欄と同一"
        DtpCellInfo11.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo12.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo12.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 11)
        DtpCellInfo12.ForeColor = System.Drawing.Color.OrangeRed
        DtpCellInfo12.Key = "#SoufuAddrPostalCode"
        DtpCellInfo12.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo12.Text = "告知書送付先郵便番号"
        DtpCellInfo12.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo13.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo13.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 12)
        DtpCellInfo13.ForeColor = System.Drawing.Color.OrangeRed
        DtpCellInfo13.Key = "#SoufuAddrKj"
        DtpCellInfo13.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo13.Text = "告知書送付先住所"
        DtpCellInfo13.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo14.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo14.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 13)
        DtpCellInfo14.ForeColor = System.Drawing.Color.MediumBlue
        DtpCellInfo14.Key = "#UseKettei"
        DtpCellInfo14.Padding = New System.Windows.Forms.Padding(0, 6, 8, 0)
        DtpCellInfo14.Text = "所在地情報と同一"
        DtpCellInfo14.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo15.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo15.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 14)
        DtpCellInfo15.ForeColor = System.Drawing.Color.MediumBlue
        DtpCellInfo15.Key = "#KetteiSoufuNameKj"
        DtpCellInfo15.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo15.Text = "決定通知書送付先名称"
        DtpCellInfo15.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo16.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo16.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 15)
        DtpCellInfo16.ForeColor = System.Drawing.Color.MediumBlue
        DtpCellInfo16.Key = "#KetteiSoufuPostalCode"
        DtpCellInfo16.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo16.Text = "決定通知送付先郵便番号"
        DtpCellInfo16.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo17.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo17.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 16)
        DtpCellInfo17.ForeColor = System.Drawing.Color.MediumBlue
        DtpCellInfo17.Key = "#KetteiSoufuAddrKj"
        DtpCellInfo17.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo17.Text = "決定通知送付先住所"
        DtpCellInfo17.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo18.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo18.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 17)
        DtpCellInfo18.ForeColor = System.Drawing.Color.ForestGreen
        DtpCellInfo18.Key = "#UseToisawase"
        DtpCellInfo18.Padding = New System.Windows.Forms.Padding(0, 6, 8, 0)
        DtpCellInfo18.Text = "電話番号欄と同一"
        DtpCellInfo18.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo19.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo19.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 18)
        DtpCellInfo19.ForeColor = System.Drawing.Color.ForestGreen
        DtpCellInfo19.Key = "#ToiawaseTelNo"
        DtpCellInfo19.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo19.Text = "届出問合せ先電話番号"
        DtpCellInfo19.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo20.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo20.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 19)
        DtpCellInfo20.Key = "#ItakuNameKj"
        DtpCellInfo20.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo20.Text = "適用事務委託先名称"
        DtpCellInfo20.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo21.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DtpCellInfo21.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 20)
        DtpCellInfo21.Key = "#HoujinNo"
        DtpCellInfo21.Padding = New System.Windows.Forms.Padding(0, 5, 8, 0)
        DtpCellInfo21.Text = "法人番号"
        DtpCellInfo21.TextAlign = System.Drawing.ContentAlignment.TopRight
        DtpCellInfo22.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo22.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo22.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 0)
        DtpCellInfo22.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo23.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo23.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo23.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 1)
        DtpCellInfo23.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo24.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo24.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo24.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 2)
        DtpCellInfo24.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo25.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo25.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo25.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 3)
        DtpCellInfo25.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo26.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo26.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo26.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 4)
        DtpCellInfo26.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo27.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo27.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo27.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 5)
        DtpCellInfo27.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo28.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo28.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo28.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 6)
        DtpCellInfo28.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo29.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo29.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo29.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 7)
        DtpCellInfo29.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo30.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo30.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo30.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 0)
        DtpCellInfo30.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo31.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo31.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo31.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 8)
        DtpCellInfo31.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo32.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo32.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo32.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 9)
        DtpCellInfo32.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo33.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo33.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo33.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 10)
        DtpCellInfo33.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo34.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo34.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo34.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 11)
        DtpCellInfo34.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo35.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo35.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo35.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 12)
        DtpCellInfo35.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo36.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo36.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo36.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 13)
        DtpCellInfo36.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo37.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo37.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo37.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 14)
        DtpCellInfo37.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo38.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo38.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo38.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 15)
        DtpCellInfo38.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo39.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo39.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo39.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 16)
        DtpCellInfo39.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo40.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo40.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo40.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 17)
        DtpCellInfo40.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo41.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo41.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo41.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 18)
        DtpCellInfo41.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo42.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo42.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo42.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 19)
        DtpCellInfo42.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo43.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        DtpCellInfo43.BorderEdge = CType(((BelviVio.Pelnolor.Libs.Controls.BorderEdges.Left Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top) Or BelviVio.Pelnolor.Libs.Controls.BorderEdges.Right), BelviVio.Pelnolor.Libs.Controls.BorderEdges)
        DtpCellInfo43.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(1, 20)
        DtpCellInfo43.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        DtpCellInfo44.BackColor = System.Drawing.Color.Empty
        DtpCellInfo44.BorderEdge = BelviVio.Pelnolor.Libs.Controls.BorderEdges.Top
        DtpCellInfo44.Cell = New System.Windows.Forms.TableLayoutPanelCellPosition(0, 21)
        DtpCellInfo44.ColumnSpan = 4
        DtpCellInfo44.Key = "-"
        Me.dtpJgyo.CellInfos.AddRange(New BelviVio.Pelnolor.Libs.Controls.DtpCellInfo() {DtpCellInfo1, DtpCellInfo2, DtpCellInfo3, DtpCellInfo4, DtpCellInfo5, DtpCellInfo6, DtpCellInfo7, DtpCellInfo8, DtpCellInfo9, DtpCellInfo10, DtpCellInfo11, DtpCellInfo12, DtpCellInfo13, DtpCellInfo14, DtpCellInfo15, DtpCellInfo16, DtpCellInfo17, DtpCellInfo18, DtpCellInfo19, DtpCellInfo20, DtpCellInfo21, DtpCellInfo22, DtpCellInfo23, DtpCellInfo24, DtpCellInfo25, DtpCellInfo26, DtpCellInfo27, DtpCellInfo28, DtpCellInfo29, DtpCellInfo30, DtpCellInfo31, DtpCellInfo32, DtpCellInfo33, DtpCellInfo34, DtpCellInfo35, DtpCellInfo36, DtpCellInfo37, DtpCellInfo38, DtpCellInfo39, DtpCellInfo40, DtpCellInfo41, DtpCellInfo42, DtpCellInfo43, DtpCellInfo44})
        Me.dtpJgyo.ColumnCount = 2
        Me.dtpJgyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.dtpJgyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.dtpJgyo.Controls.Add(Me.chkUseN2, 1, 7)
        Me.dtpJgyo.Controls.Add(Me.txtAddrKj, 1, 3)
        Me.dtpJgyo.Controls.Add(Me.numJgyoNo, 1, 0)
        Me.dtpJgyo.Controls.Add(Me.txtJgyoNameKj, 1, 1)
        Me.dtpJgyo.Controls.Add(Me.txtPostalCode, 1, 2)
        Me.dtpJgyo.Controls.Add(Me.txtTelNo, 1, 4)
        Me.dtpJgyo.Controls.Add(Me.txtSimeiKj, 1, 5)
        Me.dtpJgyo.Controls.Add(Me.txtDaikouSimeiKj, 1, 6)
        Me.dtpJgyo.Controls.Add(Me.txtJgyoPostalCode, 1, 8)
        Me.dtpJgyo.Controls.Add(Me.txtHoujinNo, 1, 20)
        Me.dtpJgyo.Controls.Add(Me.txtItakuNameKj, 1, 19)
        Me.dtpJgyo.Controls.Add(Me.txtToiawaseTelNo, 1, 18)
        Me.dtpJgyo.Controls.Add(Me.txtKetteiSoufuAddrKj, 1, 16)
        Me.dtpJgyo.Controls.Add(Me.txtKetteiSoufuPostalCode, 1, 15)
        Me.dtpJgyo.Controls.Add(Me.txtKetteiSoufuNameKj, 1, 14)
        Me.dtpJgyo.Controls.Add(Me.txtSoufuAddrKj, 1, 12)
        Me.dtpJgyo.Controls.Add(Me.txtJgyoAddrKj, 1, 9)
        Me.dtpJgyo.Controls.Add(Me.chkUseKettei, 1, 13)
        Me.dtpJgyo.Controls.Add(Me.chkUseToisawase, 1, 17)
        Me.dtpJgyo.Controls.Add(Me.txtSoufuPostalCode, 1, 11)
        Me.dtpJgyo.Controls.Add(Me.chkUseSoufu, 1, 10)
        Me.dtpJgyo.Dock = System.Windows.Forms.DockStyle.Top
        Me.dtpJgyo.Location = New System.Drawing.Point(0, 0)
        Me.dtpJgyo.Name = "dtpJgyo"
        Me.dtpJgyo.RowCount = 23
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.dtpJgyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.dtpJgyo.Size = New System.Drawing.Size(1185, 827)
        Me.dtpJgyo.TabIndex = 0
        '
        'chkUseN2
        '
        Me.chkUseN2.AutoSize = True
        Me.chkUseN2.BackColor = System.Drawing.Color.Snow
        Me.chkUseN2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.chkUseN2.Location = New System.Drawing.Point(209, 253)
        Me.chkUseN2.Margin = New System.Windows.Forms.Padding(9, 7, 0, 0)
        Me.chkUseN2.Name = "chkUseN2"
        Me.chkUseN2.Size = New System.Drawing.Size(148, 23)
        Me.chkUseN2.TabIndex = 7
        Me.chkUseN2.TabStop = False
        Me.chkUseN2.Text = "第２年金を取り扱う"
        Me.chkUseN2.UseVisualStyleBackColor = False
        '
        'txtAddrKj
        '
        Me.txtAddrKj.BackColor = System.Drawing.Color.White
        Me.txtAddrKj.DfcStdColors = DfcStdColors1
        Me.txtAddrKj.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtAddrKj.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.txtAddrKj.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtAddrKj.Location = New System.Drawing.Point(206, 108)
        Me.txtAddrKj.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.txtAddrKj.MaxByteLength = 240
        Me.txtAddrKj.Name = "txtAddrKj"
        Me.txtAddrKj.Size = New System.Drawing.Size(972, 27)
        Me.txtAddrKj.TabIndex = 3
        Me.txtAddrKj.Text = "亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾"
        '
        'numJgyoNo
        '
        Me.numJgyoNo.BackColor = System.Drawing.Color.White
        Me.numJgyoNo.DfcStdColors = DfcStdColors2
        Me.numJgyoNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.numJgyoNo.Location = New System.Drawing.Point(206, 5)
        Me.numJgyoNo.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.numJgyoNo.MaxLength = 7
        Me.numJgyoNo.Name = "numJgyoNo"
        Me.numJgyoNo.Size = New System.Drawing.Size(69, 27)
        Me.numJgyoNo.TabIndex = 0
        Me.numJgyoNo.Text = "1234567"
        '
        'txtJgyoNameKj
        '
        Me.txtJgyoNameKj.BackColor = System.Drawing.Color.White
        Me.txtJgyoNameKj.DfcStdColors = DfcStdColors3
        Me.txtJgyoNameKj.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.txtJgyoNameKj.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtJgyoNameKj.Location = New System.Drawing.Point(206, 39)
        Me.txtJgyoNameKj.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.txtJgyoNameKj.MaxByteLength = 60
        Me.txtJgyoNameKj.Name = "txtJgyoNameKj"
        Me.txtJgyoNameKj.Size = New System.Drawing.Size(580, 27)
        Me.txtJgyoNameKj.TabIndex = 1
        Me.txtJgyoNameKj.Text = "亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾"
        '
        'txtPostalCode
        '
        Me.txtPostalCode.BackColor = System.Drawing.Color.White
        Me.txtPostalCode.DfcStdColors = DfcStdColors4
        Me.txtPostalCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.txtPostalCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPostalCode.Location = New System.Drawing.Point(206, 73)
        Me.txtPostalCode.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.txtPostalCode.MaxLength = 7
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.Size = New System.Drawing.Size(69, 27)
        Me.txtPostalCode.TabIndex = 2
        Me.txtPostalCode.Text = "1234567"
        '
        'txtTelNo
        '
        Me.txtTelNo.BackColor = System.Drawing.Color.White
        Me.txtTelNo.DfcStdColors = DfcStdColors5
        Me.txtTelNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.txtTelNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTelNo.Location = New System.Drawing.Point(206, 142)
        Me.txtTelNo.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.txtTelNo.MaxLength = 20
        Me.txtTelNo.Name = "txtTelNo"
        Me.txtTelNo.Size = New System.Drawing.Size(192, 27)
        Me.txtTelNo.TabIndex = 4
        Me.txtTelNo.Text = "12345678901234567890"
        '
        'txtSimeiKj
        '
        Me.txtSimeiKj.BackColor = System.Drawing.Color.White
        Me.txtSimeiKj.DfcStdColors = DfcStdColors6
        Me.txtSimeiKj.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.txtSimeiKj.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSimeiKj.Location = New System.Drawing.Point(206, 176)
        Me.txtSimeiKj.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.txtSimeiKj.MaxByteLength = 80
        Me.txtSimeiKj.Name = "txtSimeiKj"
        Me.txtSimeiKj.Size = New System.Drawing.Size(617, 27)
        Me.txtSimeiKj.TabIndex = 5
        Me.txtSimeiKj.Text = "亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾"
        '
        'txtDaikouSimeiKj
        '
        Me.txtDaikouSimeiKj.BackColor = System.Drawing.Color.White
        Me.txtDaikouSimeiKj.DfcStdColors = DfcStdColors7
        Me.txtDaikouSimeiKj.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.txtDaikouSimeiKj.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtDaikouSimeiKj.Location = New System.Drawing.Point(206, 216)
        Me.txtDaikouSimeiKj.Margin = New System.Windows.Forms.Padding(6, 10, 7, 0)
        Me.txtDaikouSimeiKj.MaxByteLength = 80
        Me.txtDaikouSimeiKj.Name = "txtDaikouSimeiKj"
        Me.txtDaikouSimeiKj.Size = New System.Drawing.Size(617, 27)
        Me.txtDaikouSimeiKj.TabIndex = 6
        Me.txtDaikouSimeiKj.Text = "亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾"
        '
        'txtJgyoPostalCode
        '
        Me.txtJgyoPostalCode.BackColor = System.Drawing.Color.White
        Me.txtJgyoPostalCode.DfcStdColors = DfcStdColors8
        Me.txtJgyoPostalCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.txtJgyoPostalCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtJgyoPostalCode.Location = New System.Drawing.Point(206, 288)
        Me.txtJgyoPostalCode.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.txtJgyoPostalCode.MaxLength = 7
        Me.txtJgyoPostalCode.Name = "txtJgyoPostalCode"
        Me.txtJgyoPostalCode.Size = New System.Drawing.Size(69, 27)
        Me.txtJgyoPostalCode.TabIndex = 8
        Me.txtJgyoPostalCode.Text = "1234567"
        '
        'txtHoujinNo
        '
        Me.txtHoujinNo.BackColor = System.Drawing.Color.White
        Me.txtHoujinNo.DfcStdColors = DfcStdColors9
        Me.txtHoujinNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.txtHoujinNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtHoujinNo.Location = New System.Drawing.Point(206, 704)
        Me.txtHoujinNo.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.txtHoujinNo.MaxLength = 13
        Me.txtHoujinNo.Name = "txtHoujinNo"
        Me.txtHoujinNo.Size = New System.Drawing.Size(124, 27)
        Me.txtHoujinNo.TabIndex = 20
        Me.txtHoujinNo.Text = "1234567890123"
        '
        'txtItakuNameKj
        '
        Me.txtItakuNameKj.BackColor = System.Drawing.Color.White
        Me.txtItakuNameKj.DfcStdColors = DfcStdColors10
        Me.txtItakuNameKj.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.txtItakuNameKj.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtItakuNameKj.Location = New System.Drawing.Point(206, 668)
        Me.txtItakuNameKj.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.txtItakuNameKj.MaxByteLength = 60
        Me.txtItakuNameKj.Name = "txtItakuNameKj"
        Me.txtItakuNameKj.Size = New System.Drawing.Size(580, 27)
        Me.txtItakuNameKj.TabIndex = 19
        Me.txtItakuNameKj.Text = "亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾"
        '
        'txtToiawaseTelNo
        '
        Me.txtToiawaseTelNo.BackColor = System.Drawing.Color.White
        Me.txtToiawaseTelNo.DfcStdColors = DfcStdColors11
        Me.txtToiawaseTelNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.txtToiawaseTelNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtToiawaseTelNo.Location = New System.Drawing.Point(206, 634)
        Me.txtToiawaseTelNo.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.txtToiawaseTelNo.MaxLength = 20
        Me.txtToiawaseTelNo.Name = "txtToiawaseTelNo"
        Me.txtToiawaseTelNo.Size = New System.Drawing.Size(192, 27)
        Me.txtToiawaseTelNo.TabIndex = 18
        Me.txtToiawaseTelNo.Text = "12345678901234567890"
        '
        'txtKetteiSoufuAddrKj
        '
        Me.txtKetteiSoufuAddrKj.BackColor = System.Drawing.Color.White
        Me.txtKetteiSoufuAddrKj.DfcStdColors = DfcStdColors12
        Me.txtKetteiSoufuAddrKj.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.txtKetteiSoufuAddrKj.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKetteiSoufuAddrKj.Location = New System.Drawing.Point(206, 567)
        Me.txtKetteiSoufuAddrKj.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.txtKetteiSoufuAddrKj.MaxByteLength = 240
        Me.txtKetteiSoufuAddrKj.Name = "txtKetteiSoufuAddrKj"
        Me.txtKetteiSoufuAddrKj.Size = New System.Drawing.Size(972, 27)
        Me.txtKetteiSoufuAddrKj.TabIndex = 16
        Me.txtKetteiSoufuAddrKj.Text = "亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾"
        '
        'txtKetteiSoufuPostalCode
        '
        Me.txtKetteiSoufuPostalCode.BackColor = System.Drawing.Color.White
        Me.txtKetteiSoufuPostalCode.DfcStdColors = DfcStdColors13
        Me.txtKetteiSoufuPostalCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.txtKetteiSoufuPostalCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKetteiSoufuPostalCode.Location = New System.Drawing.Point(206, 531)
        Me.txtKetteiSoufuPostalCode.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.txtKetteiSoufuPostalCode.MaxLength = 7
        Me.txtKetteiSoufuPostalCode.Name = "txtKetteiSoufuPostalCode"
        Me.txtKetteiSoufuPostalCode.Size = New System.Drawing.Size(69, 27)
        Me.txtKetteiSoufuPostalCode.TabIndex = 15
        Me.txtKetteiSoufuPostalCode.Text = "1234567"
        '
        'txtKetteiSoufuNameKj
        '
        Me.txtKetteiSoufuNameKj.BackColor = System.Drawing.Color.White
        Me.txtKetteiSoufuNameKj.DfcStdColors = DfcStdColors14
        Me.txtKetteiSoufuNameKj.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.txtKetteiSoufuNameKj.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKetteiSoufuNameKj.Location = New System.Drawing.Point(206, 495)
        Me.txtKetteiSoufuNameKj.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.txtKetteiSoufuNameKj.MaxByteLength = 60
        Me.txtKetteiSoufuNameKj.Name = "txtKetteiSoufuNameKj"
        Me.txtKetteiSoufuNameKj.Size = New System.Drawing.Size(580, 27)
        Me.txtKetteiSoufuNameKj.TabIndex = 14
        Me.txtKetteiSoufuNameKj.Text = "亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾"
        '
        'txtSoufuAddrKj
        '
        Me.txtSoufuAddrKj.BackColor = System.Drawing.Color.White
        Me.txtSoufuAddrKj.DfcStdColors = DfcStdColors15
        Me.txtSoufuAddrKj.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.txtSoufuAddrKj.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSoufuAddrKj.Location = New System.Drawing.Point(206, 426)
        Me.txtSoufuAddrKj.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.txtSoufuAddrKj.MaxByteLength = 240
        Me.txtSoufuAddrKj.Name = "txtSoufuAddrKj"
        Me.txtSoufuAddrKj.Size = New System.Drawing.Size(972, 27)
        Me.txtSoufuAddrKj.TabIndex = 12
        Me.txtSoufuAddrKj.Text = "亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾"
        '
        'txtJgyoAddrKj
        '
        Me.txtJgyoAddrKj.BackColor = System.Drawing.Color.White
        Me.txtJgyoAddrKj.DfcStdColors = DfcStdColors16
        Me.txtJgyoAddrKj.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.txtJgyoAddrKj.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtJgyoAddrKj.Location = New System.Drawing.Point(206, 322)
        Me.txtJgyoAddrKj.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.txtJgyoAddrKj.MaxByteLength = 240
        Me.txtJgyoAddrKj.Name = "txtJgyoAddrKj"
        Me.txtJgyoAddrKj.Size = New System.Drawing.Size(972, 27)
        Me.txtJgyoAddrKj.TabIndex = 9
        Me.txtJgyoAddrKj.Text = "亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾亜意卯絵尾"
        '
        'chkUseKettei
        '
        Me.chkUseKettei.AutoSize = True
        Me.chkUseKettei.BackColor = System.Drawing.Color.Snow
        Me.chkUseKettei.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.chkUseKettei.Location = New System.Drawing.Point(209, 463)
        Me.chkUseKettei.Margin = New System.Windows.Forms.Padding(9, 7, 0, 0)
        Me.chkUseKettei.Name = "chkUseKettei"
        Me.chkUseKettei.Size = New System.Drawing.Size(270, 23)
        Me.chkUseKettei.TabIndex = 13
        Me.chkUseKettei.TabStop = False
        Me.chkUseKettei.Text = "所在地・事業所名と同一情報を取り扱う"
        Me.chkUseKettei.UseVisualStyleBackColor = False
        '
        'chkUseToisawase
        '
        Me.chkUseToisawase.AutoSize = True
        Me.chkUseToisawase.BackColor = System.Drawing.Color.Snow
        Me.chkUseToisawase.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.chkUseToisawase.Location = New System.Drawing.Point(209, 604)
        Me.chkUseToisawase.Margin = New System.Windows.Forms.Padding(9, 7, 0, 0)
        Me.chkUseToisawase.Name = "chkUseToisawase"
        Me.chkUseToisawase.Size = New System.Drawing.Size(217, 23)
        Me.chkUseToisawase.TabIndex = 17
        Me.chkUseToisawase.TabStop = False
        Me.chkUseToisawase.Text = "電話番号と同一情報を取り扱う"
        Me.chkUseToisawase.UseVisualStyleBackColor = False
        '
        'txtSoufuPostalCode
        '
        Me.txtSoufuPostalCode.BackColor = System.Drawing.Color.White
        Me.txtSoufuPostalCode.DfcStdColors = DfcStdColors17
        Me.txtSoufuPostalCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.txtSoufuPostalCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSoufuPostalCode.Location = New System.Drawing.Point(206, 389)
        Me.txtSoufuPostalCode.Margin = New System.Windows.Forms.Padding(6, 5, 7, 0)
        Me.txtSoufuPostalCode.MaxLength = 7
        Me.txtSoufuPostalCode.Name = "txtSoufuPostalCode"
        Me.txtSoufuPostalCode.Size = New System.Drawing.Size(69, 27)
        Me.txtSoufuPostalCode.TabIndex = 11
        Me.txtSoufuPostalCode.Text = "1234567"
        '
        'chkUseSoufu
        '
        Me.chkUseSoufu.AutoSize = True
        Me.chkUseSoufu.BackColor = System.Drawing.Color.Snow
        Me.chkUseSoufu.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.chkUseSoufu.Location = New System.Drawing.Point(209, 357)
        Me.chkUseSoufu.Margin = New System.Windows.Forms.Padding(9, 7, 0, 0)
        Me.chkUseSoufu.Name = "chkUseSoufu"
        Me.chkUseSoufu.Size = New System.Drawing.Size(202, 23)
        Me.chkUseSoufu.TabIndex = 10
        Me.chkUseSoufu.TabStop = False
        Me.chkUseSoufu.Text = "所在地と同一情報を取り扱う"
        Me.chkUseSoufu.UseVisualStyleBackColor = False
        '
        'pnlClient
        '
        Me.pnlClient.AutoScrollControlIntoView = True
        Me.pnlClient.Controls.Add(Me.dtpJgyo)
        Me.pnlClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlClient.Font = New System.Drawing.Font("Meiryo UI", 11.25!)
        Me.pnlClient.Location = New System.Drawing.Point(0, 0)
        Me.pnlClient.Name = "pnlClient"
        Me.pnlClient.Size = New System.Drawing.Size(1202, 615)
        Me.pnlClient.TabIndex = 0
        '
        'JgyoInfoPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ContentName = "事業所情報"
        Me.Controls.Add(Me.pnlClient)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.Name = "JgyoInfoPage"
        Me.Size = New System.Drawing.Size(1202, 615)
        Me.dtpJgyo.ResumeLayout(False)
        Me.dtpJgyo.PerformLayout()
        Me.pnlClient.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents pnlClient As Libs.Controls.ManualScrollPanel
    Private WithEvents dtpJgyo As Libs.Controls.DrawTablePanel
    Private WithEvents numJgyoNo As Libs.Controls.PelnolorNumericTextBox
    Private WithEvents txtJgyoNameKj As Libs.Controls.PelnolorMaxBytesTextBox
    Private WithEvents txtPostalCode As Libs.Controls.PelnolorTextBox
    Private WithEvents txtAddrKj As Libs.Controls.PelnolorMaxBytesTextBox
    Private WithEvents txtTelNo As Libs.Controls.PelnolorTextBox
    Private WithEvents txtSimeiKj As Libs.Controls.PelnolorMaxBytesTextBox
    Private WithEvents txtDaikouSimeiKj As Libs.Controls.PelnolorMaxBytesTextBox
    Private WithEvents chkUseN2 As System.Windows.Forms.CheckBox
    Private WithEvents txtJgyoPostalCode As Libs.Controls.PelnolorTextBox
    Private WithEvents txtKetteiSoufuPostalCode As Libs.Controls.PelnolorTextBox
    Private WithEvents txtJgyoAddrKj As Libs.Controls.PelnolorMaxBytesTextBox
    Private WithEvents txtSoufuAddrKj As Libs.Controls.PelnolorMaxBytesTextBox
    Private WithEvents txtKetteiSoufuNameKj As Libs.Controls.PelnolorMaxBytesTextBox
    Private WithEvents txtKetteiSoufuAddrKj As Libs.Controls.PelnolorMaxBytesTextBox
    Private WithEvents txtToiawaseTelNo As Libs.Controls.PelnolorTextBox
    Private WithEvents txtItakuNameKj As Libs.Controls.PelnolorMaxBytesTextBox
    Private WithEvents txtHoujinNo As Libs.Controls.PelnolorTextBox
    Private WithEvents chkUseKettei As System.Windows.Forms.CheckBox
    Private WithEvents chkUseToisawase As System.Windows.Forms.CheckBox
    Private WithEvents txtSoufuPostalCode As Libs.Controls.PelnolorTextBox
    Private WithEvents chkUseSoufu As System.Windows.Forms.CheckBox
End Class
