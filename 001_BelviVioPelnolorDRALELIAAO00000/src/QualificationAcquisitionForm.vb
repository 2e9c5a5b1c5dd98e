''' <summary>
''' ヘッダー表示フォーム
''' </summary>
Public Class QualificationAcquisitionForm
    Inherits Controls.UserForm

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' The label exists only after InitializeComponent runs, so clearing its text later in this
        ' constructor depends on that order.
        MyBase.New()

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' 選択不可にする
        Me.SetStyle(ControlStyles.Selectable, False)

        ' 初期表示クリア
        Me.lblTdkdClsName.Text = ""
    End Sub

    ''' <summary>
    ''' 届書名称
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    <System.ComponentModel.Browsable(False)>
    Public Property TdkdClsName As String
        Get
            ' No backing field is kept; the label's text is the stored value.
            Return Me.lblTdkdClsName.Text
        End Get
        Set(value As String)
            ' VB string equality treats Nothing as equal to "", so assigning Nothing to an empty
            ' label returns here without touching it.
            If value = Me.lblTdkdClsName.Text Then Return

            Me.lblTdkdClsName.Text = value
        End Set
    End Property


End Class
