Imports BelviVio.Pelnolor.Libs
Imports BelviVio.Pelnolor.Libs.Controls

''' <summary>
''' 個別入力 (届書データ１件の追加・変更)
''' </summary>
''' <remarks>
''' Argument は変更する行の rowid (Long)。Nothing なら新しい行を追加します。
''' </remarks>
<System.ComponentModel.ToolboxItem(False)>
Public Class IndividualInputForm
    Inherits Controls.UserForm

    ''' <summary>
    ''' 呼び出し元へ戻るときの引数
    ''' </summary>
    Public Class ResultArgument
        ''' <summary>
        ''' Holds the rowid that the previous screen is given back through ShowContent.
        ''' </summary>
        Public Sub New(rowID As Long?)
            Me.RowID = rowID
        End Sub
        ''' <summary>最後に表示・登録した行の rowid (なければ Nothing)</summary>
        Public ReadOnly Property RowID As Long?
    End Class

    ''' <summary>[Key]列名　[Value]入力欄</summary>
    Private ReadOnly m_Fields As Dictionary(Of String, Control)

    ''' <summary>入力中の行 (追加時は T_TDKD にまだ加えていない行)</summary>
    Private m_Row As DataRow

    ''' <summary>表示した時点の入力欄の値</summary>
    Private m_ValueBag As Dictionary(Of String, String)

    ''' <summary>最後に表示・登録した行の rowid</summary>
    Private m_LastRowID As Long?

#Region "【初期化】"

    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' Keys are T_TDKD column names. ShowRow and Regist move values between each control and
        ' its column, and RefreshFieldStates finds the caption cell as "#" & key.
        m_Fields = New Dictionary(Of String, Control) From {
            {"n1_idou_jiyu", ctbN1IdouJiyu}, {"n2_idou_jiyu", ctbN2IdouJiyu}, {"knyu_no", numKnyuNo},
            {"simei_kn", txtSimeiKn}, {"simei_kj", txtSimeiKj}, {"birth_ymd", numBirthYmd}, {"sex", ctbSex},
            {"kiso_nen_no", numKisoNenNo}, {"idou_ymd", numIdouYmd}, {"n1_base_kyuyo", numN1BaseKyuyo},
            {"kyoju_kbn", ctbKyojuKbn}, {"postal_code", txtPostalCode}, {"addr_kn", txtAddrKn},
            {"addr_kj", txtAddrKj}, {"tel_no", txtTelNo}, {"email", txtEmail}}
        ' Field_Enter finds the key by control reference, so each control must appear only once in
        ' m_Fields.
        m_Fields.Values.ForEach(Sub(c) AddHandler c.Enter, AddressOf Field_Enter)

        ' Enter Key での移動を可能にします．
        CtlFunc.EnumerateControls(Me).ForEach(Sub(c) CtlFunc.SetEnterKeyFocus(c, True))

    End Sub

    Private Sub UserForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' 全角・カナ入力項目のIME制御を適用します．（※デザイナの設定ではIME制御が効かないため！）
        Dim ctls As Control() = {txtSimeiKn, txtSimeiKj, txtAddrKn, txtAddrKj}
        ctls.ForEach(Sub(c) OSFunc.TsfSetImeMode(c, c.ImeMode))

        ' コード表 (第２年金の異動事由は「第２年金 取扱有無」による)
        Dim sys = PjData.Sys
        PjFunc.InitCodeTextBoxDataView(ctbN1IdouJiyu, sys.NewCodeView(SystemDataStore.Consts.VC_IDOU_JIYU_N1),
                                       SystemDataStore.Consts.FLD_IDOU_JIYU, DataTableHelpers.TCode.Consts.TEXT_S)
        ' The second-pension reason list depends on the user's UseN2 setting.
        PjFunc.InitCodeTextBoxDataView(ctbN2IdouJiyu, sys.NewCodeView(SystemDataStore.Consts.VC_IDOU_JIYU_N2, PjData.Usr.UseN2),
                                       SystemDataStore.Consts.FLD_IDOU_JIYU, DataTableHelpers.TCode.Consts.TEXT_S)
        PjFunc.InitCodeTextBoxDataView(ctbSex, sys.NewCodeView(SystemDataStore.Consts.VC_SEX),
                                       DataTableHelpers.TCode.Consts.CODE, DataTableHelpers.TCode.Consts.TEXT_S)
        PjFunc.InitCodeTextBoxDataView(ctbKyojuKbn, sys.NewCodeView(SystemDataStore.Consts.VC_KYOJU_KBN),
                                       DataTableHelpers.TCode.Consts.CODE, DataTableHelpers.TCode.Consts.TEXT_S)
    End Sub

#End Region

#Region "【Override】"

    Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
        MyBase.ScaleControl(factor, specified)
        ' Toolbar buttons are scaled together with the form.
        PjFunc.ScaleToolStripButtons(tbStandard, factor, specified)
    End Sub

    Public Overrides Sub Showing()
        MyBase.Showing()

        ' A Nothing Argument gives an empty Long?, which leads to a new row. A non-Long argument
        ' would fail the cast.
        m_LastRowID = CType(Argument, Long?)
        ' rowid がない、または行が見つからない場合は新しい行を追加します．
        Dim row As DataRow = If(m_LastRowID.HasValue, PjData.Usr.T_TDKD.Rows.Find(m_LastRowID.Value), Nothing)
        ' A new row is made only when no rowid was given or Find returned Nothing.
        ShowRow(If(row, NewTdkdRow()))
    End Sub

    Public Overrides Sub Closing()
        MyBase.Closing()

        ' A detached row was never added to the table, so nothing needs undoing. An existing row
        ' was put into BeginEdit by ShowRow, and CancelEdit discards values assigned but not
        ' committed by Regist.
        If m_Row.RowState = DataRowState.Detached Then
            ' 登録しなかった新しい行の rowid を戻します．
            PjData.Usr.SetPrevRowID(Nothing)
        Else
            m_Row.CancelEdit()
            ' エラー表示を、取り消した後の値に合わせます．
            If m_Row.HasErrors Then TdkdChecker.CheckError({m_Row})
        End If
    End Sub

    Public Overrides Function GetIsDirty() As Boolean
        ' The form is dirty when any field's current text or code differs from the snapshot taken
        ' in ShowRow. For example, changing txtTelNo from "" to "03" makes it dirty.
        Return m_Fields.Any(Function(f) GetFieldText(f.Value) <> m_ValueBag(f.Key))
    End Function

    Public Overrides Function QueryCloseDirty() As Libs.UserContents.CloseQueryState
        Dim flag As Libs.UserContents.CloseQueryState = MyBase.QueryCloseDirty()
        ' The discard prompt appears whatever the base flag is. Declining it adds Cancel to the
        ' flags.
        If Not PjFunc.QueryMessage(PjConsts.MBStyle_Discard, "入力中の情報は破棄されます。よろしいですか？") Then
            flag = flag Or Libs.UserContents.CloseQueryState.Cancel
        End If
        Return flag
    End Function

#End Region

#Region "【Helper】"

    ''' <summary>
    ''' 新しい行を返します．「前回の入力値」を自動で設定する場合は、最後に追加された行の値を写します．
    ''' </summary>
    Private Shared Function NewTdkdRow() As DataRow
        Dim tbl = PjData.Usr.T_TDKD
        ' NewRow returns a detached row, which is added to the table only in Regist.
        Dim row = tbl.NewRow()
        ' Prefill happens only when the auto-input-history property in T_PROP reads as true.
        If StrFunc.ToBool(DataTableHelpers.TKeyValue.GetValue(PjData.Usr.T_PROP, UserDataDb.Consts.SEC_GENERAL, UserDataDb.Consts.KEY_AutoInputHistory)) Then
            ' The previous row is the current row with the highest rowid.
            Dim prev = tbl.AsCurrentRows().OrderBy(Function(r) r.Field(Of Long)("rowid")).LastOrDefault()
            If prev IsNot Nothing Then
                ' Every column except the primary key is copied, so the new row does not take the
                ' previous rowid.
                tbl.Columns.Cast(Of DataColumn)().Except(tbl.PrimaryKey).ForEach(Sub(c) row(c) = prev(c))
            End If
        End If
        Return row
    End Function

    ''' <summary>
    ''' 行を入力欄に表示します．既存の行は編集中 (BeginEdit) とし、登録まで確定しません．
    ''' </summary>
    Private Sub ShowRow(row As DataRow)
        m_Row = row
        Dim isNew As Boolean = (row.RowState = DataRowState.Detached)
        ' Edits that Regist assigns to an existing row stay proposed until EndEdit, which lets
        ' Closing cancel them.
        If Not isNew Then row.BeginEdit()

        CtlFunc.ClearChildErrors(dtpTdkd)
        m_Fields.ForEach(Sub(f) SetFieldValue(f.Value, row(f.Key)))
        ' The snapshot is taken after the values are set, so GetIsDirty returns False right after
        ' a row is shown.
        m_ValueBag = m_Fields.ToDictionary(Function(f) f.Key, Function(f) GetFieldText(f.Value))

        lblIndicator.Text = If(isNew, "追加", "変更")
        lblIndicator.ForeColor = If(isNew, PjColors.IND_ISNEW_FORE, PjColors.IND_ISEDIT_FORE)
        ' The refresh runs after the fields are filled, because it reads the two reason codes from
        ' them.
        RefreshFieldStates()
    End Sub

    ''' <summary>入力欄の値 (コード入力欄はコード) を返します．</summary>
    Private Shared Function GetFieldText(ctl As Control) As String
        Dim ctb = TryCast(ctl, NLCodeTextBox)
        ' Code boxes are compared and stored by their code, not by their displayed text.
        Return If(ctb IsNot Nothing, ctb.Code, ctl.Text)
    End Function

    Private Shared Sub SetFieldValue(ctl As Control, value As Object)
        Dim text As String = If(IsDBNull(value), "", value.ToString())
        Dim ctb = TryCast(ctl, NLCodeTextBox)
        If ctb IsNot Nothing Then
            ctb.InitializeCode(text)
        Else
            ctl.Text = text
        End If
    End Sub

    ''' <summary>
    ''' 異動事由の組み合わせから、各項目の入力可否・必須の表示と届書名称を更新します．
    ''' </summary>
    Private Sub RefreshFieldStates()
        Dim n1 As String = ctbN1IdouJiyu.Code
        Dim n2 As String = ctbN2IdouJiyu.Code
        ' The control table is keyed by the pair of reason codes and gives each column's input
        ' rule.
        Dim tdkdCtl = DataMtn.GetCTdkdCtl(n1, n2)
        For Each f In m_Fields
            ' A column missing from the table gets the enum's default value.
            Dim xcd As TdkdControlCode = tdkdCtl.Items.GetValueOrDefault(f.Key)
            Dim usable As Boolean = (xcd <> TdkdControlCode.Ignore AndAlso xcd <> TdkdControlCode.Except)
            ' Ignore and Except fields are held. Code boxes are also disabled, because holding may
            ' not stop their list input.
            CtlFunc.SetHold(f.Value, Not usable)
            If TypeOf f.Value Is NLCodeTextBox Then f.Value.Enabled = usable
            Dim caption As Color
            Select Case xcd
                Case TdkdControlCode.Required : caption = PjColors.CAPTION_Required
                Case TdkdControlCode.Ignore : caption = PjColors.CAPTION_Ignore
                Case TdkdControlCode.Except : caption = PjColors.CAPTION_Except
                Case Else : caption = PjColors.CAPTION_Optional
            End Select
            ' When a caption colour is empty, the panel's own fore colour is used.
            dtpTdkd.CellInfos.FindCellInfo("#" & f.Key).ForeColor = If(caption.IsEmpty, dtpTdkd.ForeColor, caption)
        Next

        ' When no class row matches the reason pair, the notice name is blank.
        Dim clsRow = DataMtn.GetTdkdClassRow(n1, n2)
        dtpTdkd.SetCellText("TdkdClsName", If(clsRow Is Nothing, "", clsRow.Field(Of String)(DataTableHelpers.TCode.Consts.TEXT_L)))
        dtpTdkd.Invalidate()
    End Sub

    ''' <summary>
    ''' 入力値を行に反映してチェックし、エラーがなければ登録します．
    ''' </summary>
    ''' <returns>登録した場合 True</returns>
    Private Function Regist() As Boolean
        Dim tbl = PjData.Usr.T_TDKD
        For Each f In m_Fields
            ' 空の値は、Null を許す列では DBNull とする
            Dim text As String = GetFieldText(f.Value)
            ' Empty text becomes DBNull only in nullable columns. In a non-null column "" is
            ' stored and left for TdkdChecker to judge.
            m_Row(f.Key) = If(text = "" AndAlso tbl.Columns(f.Key).AllowDBNull, DBNull.Value, CObj(text))
        Next

        CtlFunc.ClearChildErrors(dtpTdkd)
        If TdkdChecker.CheckError({m_Row}) > 0 Then
            ' Every field with a column error is marked. Focus and the message go to the one with
            ' the lowest TabIndex.
            Dim errKeys = m_Fields.Keys.Where(Function(k) m_Row.GetColumnError(k) <> "").ToArray()
            errKeys.ForEach(Sub(k) CtlFunc.SetError(m_Fields(k), True))
            Dim first As String = errKeys.OrderBy(Function(k) m_Fields(k).TabIndex).First()
            m_Fields(first).Select()
            PjFunc.SetMessageFromDtColError(Message, m_Row, first, False)
            Return False
        End If

        Dim isNew As Boolean = (m_Row.RowState = DataRowState.Detached)
        If isNew Then
            ' The limit counts only current rows and is checked before adding. At exactly
            ' MaxTdkdDataCount rows the add throws, and btnStdRegist_Click shows the message.
            If tbl.AsCurrentRows().Count() >= PjConsts.MaxTdkdDataCount Then
                Throw New MaxTdkdDataException(PjConsts.MaxTdkdDataCount)
            End If
            tbl.Rows.Add(m_Row)
        Else
            m_Row.EndEdit()
        End If
        ' rowid is read only after UpdateTdkd has saved the row.
        PjData.Usr.UpdateTdkd()
        m_LastRowID = m_Row.Field(Of Long)("rowid")

        ' 追加の場合は次の行の入力へ移ります．
        ShowRow(If(isNew, NewTdkdRow(), m_Row))
        If isNew Then ctbN1IdouJiyu.Select()
        Return True
    End Function

#End Region

#Region "コントロールイベント"

    ''' <summary>
    ''' 入力欄のエラーをメッセージに表示します．
    ''' </summary>
    Private Sub Field_Enter(sender As Object, e As EventArgs)
        Dim key As String = m_Fields.First(Function(f) f.Value Is sender).Key
        PjFunc.SetMessageFromDtColError(Message, m_Row, key, False)
    End Sub

    Private Sub ctbIdouJiyu_CodeChanged(sender As Object, e As EventArgs) Handles ctbN1IdouJiyu.CodeChanged, ctbN2IdouJiyu.CodeChanged
        ' m_Row is Nothing until the first ShowRow, so code changes made earlier, such as during
        ' Load, skip the refresh.
        If m_Row IsNot Nothing Then RefreshFieldStates()
    End Sub

    Private Sub ctbN1IdouJiyu_DrawListCell(sender As Object, e As DrawListCellEventArgs) Handles ctbN1IdouJiyu.DrawListCell
        ' Each list item is drawn using its own code, the other box's current code, and True for
        ' the first-pension box.
        PjFunc.CtbIdouJiyu_DrawListCell(e, ctbN1IdouJiyu.DataView(e.RowIndex)(ctbN1IdouJiyu.CodeMember).ToString(), ctbN2IdouJiyu.Code, True)
    End Sub

    Private Sub ctbN2IdouJiyu_DrawListCell(sender As Object, e As DrawListCellEventArgs) Handles ctbN2IdouJiyu.DrawListCell
        PjFunc.CtbIdouJiyu_DrawListCell(e, ctbN2IdouJiyu.DataView(e.RowIndex)(ctbN2IdouJiyu.CodeMember).ToString(), ctbN1IdouJiyu.Code, False)
    End Sub

#End Region

#Region "基本ボタン"

    ''' <summary>
    ''' 戻る (一覧入力へは、最後に表示・登録した行を選択して戻る)
    ''' </summary>
    Private Sub btnStdBack_Click(sender As Object, e As EventArgs) Handles btnStdBack.Click
        Message.ClearMessages()
        ' The last shown or registered rowid is passed back so the list screen can select that
        ' row.
        Owner.ShowContent(PrevContentType, True, True, New ResultArgument(m_LastRowID))
    End Sub

    ''' <summary>
    ''' 登録
    ''' </summary>
    Private Sub btnStdRegist_Click(sender As Object, e As EventArgs) Handles btnStdRegist.Click
        Try
            ' The button stays held and the wait cursor shown until Regist returns or throws.
            Using h = New HoldToolStripItem(DirectCast(sender, ToolStripItem)), cc = New CurrentCursor()
                Message.ClearMessages()
                If Regist() Then
                    Message.SetMessage(HMessage.Invalid, HMessageInfo.Complete, "データを登録しました。")
                End If
            End Using

        Catch ex As MaxTdkdDataException
            ' The row-limit exception is shown as a plain message. Any other exception is logged
            ' first and then shown.
            Message.ShowMessageBox(HMessage.Invalid, HMessageInfo.One, ex.Message)
        Catch ex As Exception
            My.Application.WriteErrorLog(ex, NameOf(btnStdRegist_Click))
            Message.ShowExceptionMessageBox(ex)
        End Try
    End Sub

#End Region

End Class
