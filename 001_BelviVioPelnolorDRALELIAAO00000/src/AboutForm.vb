' Shows an About page listing the product title, program version, three data format versions and
' the user and system database versions. The constructor clears the page's display cells, and the
' Load handler then fills them through LoadValues. InputCheck only clears earlier error messages,
' because the page has nothing to validate.
Imports BelviVio.Pelnolor.Libs

Public Class AboutForm
    Inherits Controls.UserForm_ChildPage

#Region "プロパティ"
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ。
    ''' </summary>
    Public Sub New()

        InitializeComponent()

        ' 画面の初期化ここから
        CtlFunc.ClearChildValues(Me.dtpAbout)

    End Sub
#End Region

#Region "Formイベントハンドラ"
    ''' <summary>
    ''' このフォームの Load イベントに対するハンドラ。
    ''' </summary>
    Private Sub UserForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' The values are filled here on Load, after the constructor has already cleared the cells.
        LoadValues()
    End Sub
#End Region

#Region "Overridesメソッド(UserForm_ChildPage)"
    ''' <summary>
    ''' フォーム内の入力値チェックを行い、エラーコントロールにエラーメッセージを設定する。
    ''' </summary>
    ''' <returns>チェック結果。エラーがない場合にTrue。</returns>
    Public Overrides Function InputCheck() As Boolean

        ' チェックを行う前にエラーをクリアしておく
        SetErrorMessage(Me.ErrorMessage)
        CtlFunc.ClearChildErrors(Me.pnlClient)

        ' With no input fields on this page, the check always passes once earlier errors are
        ' cleared.
        Return True
    End Function
#End Region

#Region "プライベートメソッド"
    ''' <summary>
    ''' 設定値の読込
    ''' </summary>
    Private Sub LoadValues()
        ' Major and minor versions are read from each property table with 0 as the ToNum fallback,
        ' then padded by d2, so 1 and 5 give "01 - 05".
        Dim usrProps As DataTable = PjData.Usr.T_PROP
        Dim sysProps As DataTable = PjData.Sys.T_PROP
        Dim idkdVer As String = String.Format("ver. {0}", My.Application.Info.Version.ToString(3))

        ' UserDataDbバージョン表示
        Dim dusrVersion As String = String.Format("{0:d2} - {1:d2}",
            StrFunc.ToNum(Of Integer)(DataTableHelpers.TKeyValue.GetValue(usrProps, UserDataDb.Consts.SEC_SYSTEM, UserDataDb.Consts.KEY_DUsrVersionMajor), 0),
            StrFunc.ToNum(Of Integer)(DataTableHelpers.TKeyValue.GetValue(usrProps, UserDataDb.Consts.SEC_SYSTEM, UserDataDb.Consts.KEY_DUsrVersionMinor), 0))

        ' SystemDataStoreバージョン表示
        Dim dsysVersion As String = String.Format("{0:d2} - {1:d2}",
            StrFunc.ToNum(Of Integer)(DataTableHelpers.TKeyValue.GetValue(sysProps, SystemDataStore.Consts.SEC_SYSTEM, SystemDataStore.Consts.KEY_DSysVersionMajor), 0),
            StrFunc.ToNum(Of Integer)(DataTableHelpers.TKeyValue.GetValue(sysProps, SystemDataStore.Consts.SEC_SYSTEM, SystemDataStore.Consts.KEY_DSysVersionMinor), 0))

        ' Cells are addressed by "$"-prefixed names, and the three format versions are passed with
        ' a "d2" format, so 3 would show as "03".
        With Me.dtpAbout
            .SetCellText("$ProductTitle", My.Application.Info.Title)
            .SetCellText("$TdkdFormatVersion", PjData.GetTdkdDataFormat_Current().TdkdFormatVersion, "d2")
            .SetCellText("$JgyoFormatVersion", PjData.GetJgyoDataFormat_Current().FormatVersion, "d2")
            .SetCellText("$IdktFormatVersion", PjData.GetIdktDataFormat_Current().IdktFormatVersion, "d2")
            .SetCellText("$ProgramVersion", idkdVer)
            .SetCellText("$DUsrVersion", dusrVersion)
            .SetCellText("$DSysVersion", dsysVersion)
        End With
    End Sub
#End Region

End Class
