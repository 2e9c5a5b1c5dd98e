' Validates rows of the T_TDKD table by attaching per-column messages with DataRow.SetColumnError,
' then returns how many rows carry an error or a duplicate warning. CheckError clears old errors,
' then for each row runs single-column check chains (CheckOneUnit) picked by the row's TdkdControl
' codes and the column name, followed by multi-column rules (CheckMulUnit). ColChecker and
' ColsChecker both leave a cell alone once it already has a message, so the first failure recorded
' for a cell wins. The order of stages in the row loop therefore decides which message the user
' sees. CheckWarning groups current rows by seven key columns and flags each row in a group of two
' or more.
Imports System.Text.RegularExpressions
Imports BelviVio.Pelnolor.Libs

''' <summary>
''' Has only shared members; the private constructor keeps it from being instantiated.
''' </summary>
Public NotInheritable Class TdkdChecker
  Private Sub New()
  End Sub

  ''' <summary>
  ''' テキストデータの内容チェック（エラー用）
  ''' </summary>
  ''' <param name="rows">対象行（省略ならば現有行）</param>
  ''' <returns>エラーが発生している行数</returns>
  Public Shared Function CheckError(Optional rows As IEnumerable(Of DataRow) = Nothing) As Integer
    Dim Table As DataTable = PjData.Usr.T_TDKD
    If rows Is Nothing Then rows = Table.AsCurrentRows()
    Dim row1 = rows.FirstOrDefault()
    ' An empty sequence returns 0 before any errors are cleared; only the first row is tested for
    ' belonging to T_TDKD.
    If row1 Is Nothing Then Return 0
    If row1.Table IsNot Table Then Throw New ArgumentException("T_TDKDの行ではありません")
    Dim sUseN2 As Boolean = PjData.Usr.UseN2 '「２年金体系」かどうか

    ' エラークリア
    DsFunc.ClearErrors(rows)

    Dim sSys = PjData.Sys
    ' コードチェック用：[列名]コードテーブル参照の辞書
    Dim CodeViews As New Dictionary(Of String, DataView) From {
        {"sex", sSys.NewCodeView(SystemDataStore.Consts.VC_SEX, False)},
        {"kyoju_kbn", sSys.NewCodeView(SystemDataStore.Consts.VC_KYOJU_KBN, False)},
        {"n1_idou_jiyu", sSys.NewCodeView(SystemDataStore.Consts.VC_IDOU_JIYU_N1, False)},
        {"n2_idou_jiyu", sSys.NewCodeView(SystemDataStore.Consts.VC_IDOU_JIYU_N2, sUseN2)}}

    ' よく使うコレクションをまとめる
    Dim settings = Function(tdkdCtl As TdkdControl, fnXcd As Func(Of TdkdControlCode, Boolean)) _
      Table.Columns.Cast(Of DataColumn).Where(Function(col As DataColumn)
          ' settings returns, in table column order, the columns that have an entry in the row's
          ' TdkdControl items and whose control code satisfies the predicate; columns without an
          ' entry are never returned.
          If tdkdCtl.Items.Keys.Contains(col.ColumnName) Then
            Dim xcd As TdkdControlCode = tdkdCtl.Items.Item(col.ColumnName)
            If fnXcd(xcd) Then Return True
          End If
          Return False
        End Function).ToArray()

    ' /*****************************************************************************
    '  * 個別チェック (* は共通チェック以外)
    '  *****************************************************************************/
    Dim repeatable As New CheckOneUnit(Function(r As DataRow, c As DataColumn) Not DbFunc.IsEmptyOrSpaceValue(r(c)), "必須項目が入力されていません。")
    ' Passes only for an empty or blank value; applied to Except columns, so any content there is
    ' an error.
    Dim unrepeatable As New CheckOneUnit(Function(r As DataRow, c As DataColumn) DbFunc.IsEmptyOrSpaceValue(r(c)), "第２年金の項目が使用されています。")
    ' DataView.Find returns -1 when the value is not in the column's code view, which fails the
    ' check.
    Dim codeRef As New CheckOneUnit(Function(r As DataRow, c As DataColumn) CodeViews.Item(c.ColumnName).Find(r(c)) >= 0, "コード表外の値が入力されています。")
    ' \A and \z anchor the whole string, so one non-digit anywhere fails; an empty string matches,
    ' but non-required chains skip empty cells before this runs.
    Dim onlyDigit As New CheckOneUnit(Function(r As DataRow, c As DataColumn) Regex.IsMatch(r(c).ToString(), "\A[0-9]*\z"), "数値以外の文字が入力されています。")
    Dim inRange As New CheckOneUnit(
      Function(r As DataRow, c As DataColumn)
        ' A missing bound skips that side. The value's own CompareTo is used, so the bound must be
        ' of a comparable type: with min 1 and max 99999, a value of 0 fails and the message shows
        ' "(範囲:1～99999)".
        Dim val As IComparable = TryCast(r(c), IComparable)
        Dim minValue As Object = c.GetExProp(UserDataDb.Consts.EXPROP_MIN_VALUE)
        If minValue IsNot Nothing AndAlso val.CompareTo(minValue) < 0 Then Return False
        Dim maxValue As Object = c.GetExProp(UserDataDb.Consts.EXPROP_MAX_VALUE)
        If maxValue IsNot Nothing AndAlso val.CompareTo(maxValue) > 0 Then Return False
        Return True
      End Function,
      Function(r As DataRow, c As DataColumn) String.Format("数値が範囲外です。 (範囲:{0}～{1})", c.GetExProp(UserDataDb.Consts.EXPROP_MIN_VALUE), c.GetExProp(UserDataDb.Consts.EXPROP_MAX_VALUE)))
    ' Text that is not a number becomes -1 before YmdExists; the chains put onlyDigit first, so
    ' non-digits get that message instead.
    Dim realDate As New CheckOneUnit(Function(r As DataRow, c As DataColumn) DateFunc.YmdExists(StrFunc.ToNum(Of Integer)(r(c).ToString(), -1)), "日付が実在日ではありません。")
    ' Describes only the first control character, with a four-digit hex code and a 1-based
    ' position: code 9 at index 4 gives " (コード:U+0009 位置:5)".
    Dim ControlCodeDetailFunc = Function(s As String)
        Dim info As StringCharInfo = StrFunc.GetCtrlCodes(s).FirstOrDefault()
        If info Is Nothing Then Return ""
        Return String.Format(" (コード:U+{0:X4} 位置:{1})", info.CharCode, info.Index + 1)
      End Function
    Dim canNoCtrlCode As New CheckOneUnit(Function(r As DataRow, c As DataColumn) StrFunc.NoCtrlCode(r(c).ToString()),
      Function(r As DataRow, c As DataColumn) "制御コード文字が含まれています。" & ControlCodeDetailFunc(r(c).ToString()))
    ' Counts characters and requires exactly MaxLength; with MaxLength 7, "123456" fails.
    Dim canMatchLen As New CheckOneUnit(Function(r As DataRow, c As DataColumn) r(c).ToString().Length = c.MaxLength,
      Function(r As DataRow, c As DataColumn) String.Format("{0}桁の値が必要です。", c.MaxLength))
    Dim canNoZero As New CheckOneUnit(Function(r As DataRow, c As DataColumn) StrFunc.ToNum(Of Long)(r(c).ToString()) <> 0, "0を指定することはできません。")
    ' 250500 Mod 1000 is 500 and fails; 250000 passes.
    Dim canNoNumLessThanThousand As New CheckOneUnit(Function(r As DataRow, c As DataColumn) StrFunc.ToNum(Of Long)(r(c).ToString()) Mod 1000 = 0, "千円未満の端数を指定することはできません。")
    Dim SjisDetailFunc = Function(s As String)
        Dim info As StringCharInfo = SjisFunc.GetUnconvatableShiftJIS(s)
        If info Is Nothing Then Return ""
        Return String.Format(" (文字:'{0}' コード:U+{1:X4} 位置:{2})", info.Char, info.CharCode, info.Index + 1)
      End Function
    Dim safeShiftJIS As New CheckOneUnit(Function(r As DataRow, c As DataColumn) SjisFunc.IsConvatableShiftJIS(r(c).ToString()),
      Function(r As DataRow, c As DataColumn) "提出データに使用できない文字が含まれています。" & SjisDetailFunc(r(c).ToString()))
    ' Measures the length in bytes via DbcsLenB, unlike canMatchLen, which counts characters.
    Dim safeShiftJISLen As New CheckOneUnit(Function(r As DataRow, c As DataColumn) StrFunc.DbcsLenB(r(c).ToString()) <= c.MaxLength,
      Function(r As DataRow, c As DataColumn) String.Format("値の長さが{0}バイト以下の必要があります。", c.MaxLength))
    Dim onlyHalfSize As New CheckOneUnit(Function(r As DataRow, c As DataColumn) StrFunc.IsAllHalf(r(c).ToString()), "全角文字が含まれています。")
    Dim onlyWideSize As New CheckOneUnit(Function(r As DataRow, c As DataColumn) StrFunc.IsAllWide(r(c).ToString()), "半角文字が含まれています。")
    Dim GaijiDetailFunc = Function(s As String)
        Dim info As StringCharInfo = StrFunc.GetGaijiCodes(s).FirstOrDefault()
        If info Is Nothing Then Return ""
        Return String.Format(" (文字:'{0}' コード:U+{1:X4} 位置:{2})", info.Char, info.CharCode, info.Index + 1)
      End Function
    Dim canNoGaiji As New CheckOneUnit(Function(r As DataRow, c As DataColumn) StrFunc.NoGaiji(r(c).ToString()),
      Function(r As DataRow, c As DataColumn) "外字が含まれています。" & GaijiDetailFunc(r(c).ToString()))

    ' 列別チェック定義
    Dim chks As New Dictionary(Of String, CheckOneUnit())
    ' Array order is priority: ColChecker stops at the first failing check and records only its
    ' message, so "12a" in knyu_no reports onlyDigit and inRange never runs.
    chks.Add("knyu_no", {onlyDigit, inRange, canNoZero})
    chks.Add("simei_kn", {canNoCtrlCode, safeShiftJIS, onlyHalfSize, safeShiftJISLen})
    chks.Add("simei_kj", {canNoCtrlCode, canNoGaiji, safeShiftJIS, onlyWideSize, safeShiftJISLen})
    chks.Add("birth_ymd", {onlyDigit, realDate})
    chks.Add("sex", {codeRef})
    chks.Add("kiso_nen_no", {onlyDigit, canMatchLen, canNoZero})
    chks.Add("n1_idou_jiyu", {codeRef})
    chks.Add("n2_idou_jiyu", {codeRef})
    chks.Add("idou_ymd", {onlyDigit, realDate})
    chks.Add("n1_base_kyuyo", {onlyDigit, inRange, canNoNumLessThanThousand})
    chks.Add("kyoju_kbn", {codeRef})
    chks.Add("postal_code", {onlyDigit, canMatchLen})
    chks.Add("addr_kn", {canNoCtrlCode, safeShiftJIS, onlyHalfSize, safeShiftJISLen})
    chks.Add("addr_kj", {canNoCtrlCode, canNoGaiji, safeShiftJIS, onlyWideSize, safeShiftJISLen})
    chks.Add("tel_no", {canNoCtrlCode, safeShiftJIS, onlyHalfSize, safeShiftJISLen})
    chks.Add("email", {canNoCtrlCode, safeShiftJIS, onlyHalfSize, safeShiftJISLen})
    ' Columns without an entry yield Nothing, which ColChecker treats as passing.
    Dim colChks = Function(col As DataColumn) chks.GetValueOrDefault(col.ColumnName)

    ' /*****************************************************************************
    '  * 複数項目チェック (* は共通チェック以外)
    '  *****************************************************************************/
    Dim Mul_atLeastOne As New CheckMulUnit(
      Function(r As DataRow, cs As IEnumerable(Of DataColumn)) cs.Select(Function(c) r.Field(Of String)(c)).Any(Function(s) Not String.IsNullOrWhiteSpace(s)),
      Function(r As DataRow, c As DataColumn) True,
      "第１・第２両方の異動事由が指定されていません。")
    Dim Mul_validCombination As New CheckMulUnit(
      Function(r As DataRow, cs As IEnumerable(Of DataColumn)) False,
      Function(r As DataRow, c As DataColumn) True,
      "第１・第２の異動事由の組み合わせが無効です。")
    ' Passes when both tests agree. Foreign residence with a postal code other than
    ' POSTAL_CODE__VOID makes the Xor True and the rule fail, and both columns get the message;
    ' the message text is chosen by the residence test alone.
    Dim Mul_postalcode_sw As New CheckMulUnit(
      Function(r As DataRow, cs As IEnumerable(Of DataColumn)) Not (r.Field(Of String)(cs.ElementAt(0)) = UserDataDb.Consts.KYOJU_KBN__FOREIGN Xor r.Field(Of String)(cs.ElementAt(1)) = UserDataDb.Consts.POSTAL_CODE__VOID),
      Function(r As DataRow, c As DataColumn) True,
      Function(r As DataRow, cs As IEnumerable(Of DataColumn), c As DataColumn) If(r.Field(Of String)(cs.ElementAt(0)) = UserDataDb.Consts.KYOJU_KBN__FOREIGN,
        String.Format("居住区分が海外のときは、郵便番号に{0}以外を指定することはできません。", UserDataDb.Consts.POSTAL_CODE__VOID),
        String.Format("居住区分が国内のときは、郵便番号に{0}を指定することはできません。", UserDataDb.Consts.POSTAL_CODE__VOID)))
    ' hasAny looks at six address-related columns, but only the three columns passed in can be
    ' flagged. If only email is filled and kyoju_kbn and addr_kj are empty, those two get the
    ' message and postal_code does not.
    Dim Mul_exists_AddrFamily As New CheckMulUnit(
      Function(r As DataRow, cs As IEnumerable(Of DataColumn))
        Dim hasAny As Boolean = EnumColumns(r, {"kyoju_kbn", "postal_code", "addr_kn", "addr_kj", "tel_no", "email"}).Any(Function(c) Not DbFunc.IsEmptyOrSpaceValue(r(c)))
        Dim emptyCol As DataColumn = If(hasAny, cs.FirstOrDefault(Function(c) DbFunc.IsEmptyOrSpaceValue(r(c))), Nothing)
        Return emptyCol Is Nothing
      End Function,
      Function(r As DataRow, c As DataColumn) DbFunc.IsEmptyOrSpaceValue(r(c)),
      "住所情報を設定する場合は必須です。")

    ' Counts rows, not cells; a row with several flagged cells adds 1.
    Dim errCnt As Integer = 0

    ' Within each row the order matters: the Except check runs first, then the per-column chains
    ' on all non-Ignore columns, then the rules on the two 異動事由 columns, then the Required check,
    ' then the address rules. Any earlier message blocks later checks on that cell.
    For Each row In rows
      ' The control settings come per row, so two rows can require or exclude different columns.
      Dim tdkdCtl = DataMtn.GetCTdkdCtl(row)
      ' The paired 異動事由 rules run only when this ID is 0 and the two-pension setting is on. The
      ' second rule is skipped whenever the first has already flagged either column.
      Dim tdkdID = tdkdCtl.TdkdID

      ' /// コードエラーは解除必須 ///
      settings(tdkdCtl, Function(x) x = TdkdControlCode.Except).ForEach(
          Sub(col) ColChecker(row, col, {unrepeatable}, False))

      ' /// その他エラーも解除必須 ///
      settings(tdkdCtl, Function(x) x <> TdkdControlCode.Ignore).ForEach(
          Sub(col) ColChecker(row, col, colChks(col), True))

      ' /S1 *****************************************************************************
      '  * 選択年金のデータの必須・不要を設定する
      '  * ・不要メッセージは共通チェックで処理されるのでここでは必須メッセージのみ
      '  *****************************************************************************/
      If tdkdID = 0 Then
        ' ２年金の場合
        If sUseN2 Then
          ' 第１異動事由と第２異動事由が指定されているかチェックする
          ColsChecker(row, EnumColumns(row, {"n1_idou_jiyu", "n2_idou_jiyu"}), Mul_atLeastOne)
          ' 第１異動事由と第２異動事由の組み合わせが無効なコードでないかチェックする
          ColsChecker(row, EnumColumns(row, {"n1_idou_jiyu", "n2_idou_jiyu"}), Mul_validCombination)
        End If
      End If  '/E1 *****************************************************************************

      ' 未設定の場合に必須エラーを設定
      settings(tdkdCtl, Function(x) x = TdkdControlCode.Required).ForEach(
          Sub(col) ColChecker(row, col, {repeatable}, False))

      ' /S1 *****************************************************************************
      '  * 郵便番号、住所、メールアドレス等
      '  *****************************************************************************/
      ' 住所情報が入力されている場合は居住区分・郵便番号・住所の入力が必須であることをチェックする
      ColsChecker(row, EnumColumns(row, {"kyoju_kbn", "postal_code", "addr_kj"}), Mul_exists_AddrFamily)

      ' 居住区分が相違する場合、郵便番号チェック
      ColsChecker(row, EnumColumns(row, {"kyoju_kbn", "postal_code"}), Mul_postalcode_sw)
      '/E1 ****************************************************************************

      If row.HasErrors Then
        ' HasErrors also reflects errors not set by this method, so it covers whatever is on the
        ' row.
        errCnt += 1
      End If
    Next row

    Return errCnt
  End Function

  ''' <summary>
  ''' テキストデータの内容チェック（警告用）
  ''' </summary>
  ''' <param name="rows">対象行（省略ならば現有行）</param>
  ''' <returns>警告が発生している行数</returns>
  Public Shared Function CheckWarning(Optional rows As IEnumerable(Of DataRow) = Nothing) As Integer
    Dim sTdkdTable As DataTable = PjData.Usr.T_TDKD
    If rows Is Nothing Then rows = sTdkdTable.AsCurrentRows()
    Dim row1 = rows.FirstOrDefault()
    ' As in CheckError, an empty input returns 0 and only the first row is tested for its table.
    If row1 Is Nothing Then Return 0
    If row1.Table IsNot sTdkdTable Then Throw New ArgumentException("T_TDKDの行ではありません")

    ' よく使う式をまとめる変数
    Dim KeyColumns As DataColumn() = EnumDtColumns(sTdkdTable, {"n1_idou_jiyu", "n2_idou_jiyu", "knyu_no", "birth_ymd", "sex", "kiso_nen_no", "idou_ymd"}).ToArray()
    ' Rows are equal when every key cell is equal by Object.Equals, in KeyColumns order. The hash
    ' XORs the cell hashes, with Nothing as 0, so equal rows always get equal hashes.
    Dim SameColumnsComparer = New InlineEqualityComparer(Of DataRow)(
                  Function(r1, r2) KeyColumns.Select(Function(c) r1(c)).SequenceEqual(KeyColumns.Select(Function(c) r2(c))),
                  Function(r) KeyColumns.Select(Function(c) r(c)).Select(Function(v) If(v Is Nothing, 0, v.GetHashCode())).Aggregate(0, Function(a, v) a Xor v))

    ' The duplicate text is passed through TipMsg.ToWarningMessage before being stored as a column
    ' error.
    Dim WarningMessage As String = TipMsg.ToWarningMessage(
      "重複の疑いがあるレコードが存在します。 [第１・第２異動事由,加入者番号,生年月日,性別,基礎年金番号,異動年月日]")

    ' 重複データのチェック（キー項目が全く同じ場合）
    Dim errCnt As Integer = 0
    ' Grouping scans every current row of the table, not just the rows argument. Rows with a
    ' message on any key column are left out, so cells already marked invalid never form duplicate
    ' groups.
    Dim rowGroups = sTdkdTable.AsCurrentRows().
                  Where(Function(r) KeyColumns.All(Function(c) Not IsCellError(r, c))).
                  GroupBy(Function(r) r, SameColumnsComparer).
                  Where(Function(g) g.Count() > 1)
    For Each rowGroup In rowGroups
      ' The warning is stored on the first key column, n1_idou_jiyu. Rows reaching here have no
      ' message there yet, so nothing is overwritten.
      rowGroup.ForEach(Sub(row) SetCellError(row, KeyColumns.First(), WarningMessage))
      ' This counts rows, not groups: three identical rows add 3.
      errCnt += rowGroup.Count()
    Next rowGroup

    Return errCnt
  End Function

  ''' <summary>
  ''' 列名から列を列挙する
  ''' </summary>
  Private Shared Function EnumDtColumns(dt As DataTable, columnNames As IEnumerable(Of String)) As IEnumerable(Of DataColumn)
    ' Select is deferred, so the name lookup and the exception happen on each enumeration, not
    ' when the method is called. The DataColumnCollection indexer yields Nothing for an unknown
    ' name.
    Return columnNames.Select(Function(n)
                                Dim col As DataColumn = dt.Columns(n)
                                If col Is Nothing Then
                                  Throw New ArgumentException(String.Format("データテーブルに存在しない列名です:'{0}' ", n))
                                End If
                                Return col
                              End Function)
  End Function

  Private Shared Function EnumColumns(row As DataRow, columnNames As IEnumerable(Of String)) As IEnumerable(Of DataColumn)
    ' Resolves names against the row's own table.
    Return EnumDtColumns(row.Table, columnNames)
  End Function

#Region "個別チェックで必要な定義や関数"
  ' 個別チェックの列別設定
  Private Delegate Function CheckOneDelegate(r As DataRow, c As DataColumn) As Boolean
  Private Delegate Function MsgFormatOneDelegate(r As DataRow, c As DataColumn) As String

  ''' <summary>
  ''' Pairs a pass/fail test with a message builder; the test returns True when the value is
  ''' acceptable.
  ''' </summary>
  Private Class CheckOneUnit
    Public ReadOnly CheckFunc As CheckOneDelegate
    Public ReadOnly MsgFunc As MsgFormatOneDelegate
    ''' <summary>
    ''' A constant message is wrapped in a delegate so ColChecker can always call MsgFunc the same
    ''' way.
    ''' </summary>
    Public Sub New(checkFunc_p As CheckOneDelegate, constMsg_p As String)
      Me.CheckFunc = checkFunc_p
      Me.MsgFunc = Function(r, c) constMsg_p
    End Sub
    Public Sub New(checkFunc_p As CheckOneDelegate, msgFunc_p As MsgFormatOneDelegate)
      Me.CheckFunc = checkFunc_p
      Me.MsgFunc = msgFunc_p
    End Sub
  End Class

  ' 複数項目チェック
  Private Delegate Function CheckMulDelegate(r As DataRow, cs As IEnumerable(Of DataColumn)) As Boolean
  Private Delegate Function ErrPredicateDelegate(r As DataRow, c As DataColumn) As Boolean
  Private Delegate Function MsgFormatMulDelegate(r As DataRow, cs As IEnumerable(Of DataColumn), c As DataColumn) As String

  ''' <summary>
  ''' CheckFunc judges the whole column group, ErrPredicate picks which of those columns receive the
  ''' message, and MsgFunc can vary the text per column.
  ''' </summary>
  Private Class CheckMulUnit
    Public ReadOnly CheckFunc As CheckMulDelegate
    Public ReadOnly ErrPredicate As ErrPredicateDelegate
    Public ReadOnly MsgFunc As MsgFormatMulDelegate
    Public Sub New(checkFunc_p As CheckMulDelegate, errPredicate_p As ErrPredicateDelegate, constMsg_p As String)
      Me.CheckFunc = checkFunc_p
      Me.ErrPredicate = errPredicate_p
      Me.MsgFunc = Function(r, cs, c) constMsg_p
    End Sub
    Public Sub New(checkFunc_p As CheckMulDelegate, errPredicate_p As ErrPredicateDelegate, msgFunc_p As MsgFormatMulDelegate)
      Me.CheckFunc = checkFunc_p
      Me.ErrPredicate = errPredicate_p
      Me.MsgFunc = msgFunc_p
    End Sub
  End Class

  ''' <summary>
  ''' 選択されているデータがエラーかどうかを返す
  ''' </summary>
  Private Shared Function IsCellError(row As DataRow, col As DataColumn) As Boolean
    ' GetColumnError returns an empty string when no message is set.
    Return Not String.IsNullOrEmpty(row.GetColumnError(col))
  End Function

  ''' <summary>
  ''' 選択されているデータに対してエラーメッセージを設定する
  ''' </summary>
  Private Shared Sub SetCellError(row As DataRow, col As DataColumn, msg As String)
    ' Replaces any message already on the cell.
    row.SetColumnError(col, msg)
  End Sub

  ''' <summary>
  ''' いずれかのチェックでエラーあり（且つ空データチェックが通過している場合）該当データにエラーを返します
  ''' </summary>
  ''' <param name="skipEmpty">Trueの場合Empty/Spaceは無視します</param>
  ''' <returns>全てのChk関数のチェックで異常がない場合 true を、一つでもエラーがあれば false を返します。</returns>
  Private Shared Function ColChecker(r As DataRow, c As DataColumn, chks As IEnumerable(Of CheckOneUnit), skipEmpty As Boolean) As Boolean
    ' A Nothing chain, from a column without a definition, counts as passing.
    If chks Is Nothing Then Return True
    ' エラーデータがある場合は処理をスキップする
    If IsCellError(r, c) Then Return True

    ' EmptyあるいはSpaceの場合処理をスキップする
    If skipEmpty AndAlso DbFunc.IsEmptyOrSpaceValue(r(c)) Then Return True
    ' エラーチェック
    Dim chk = chks.FirstOrDefault(Function(c1) Not c1.CheckFunc(r, c))
    ' エラーが存在する場合
    If chk IsNot Nothing Then
      ' Only the first failing check's message is stored.
      SetCellError(r, c, chk.MsgFunc(r, c))
    End If
    Return chk Is Nothing
  End Function


  ''' <summary>
  ''' 複数項目チェック
  ''' </summary>
  Private Shared Function ColsChecker(r As DataRow, chkCols As IEnumerable(Of DataColumn), chk As CheckMulUnit) As Boolean

    ' If any column in the group already has a message, the whole rule is skipped and reported as
    ' passing.
    If chkCols.FirstOrDefault(Function(c) IsCellError(r, c)) IsNot Nothing Then Return True

    Dim err As CheckMulUnit = If(chk.CheckFunc(r, chkCols), Nothing, chk)

    If err IsNot Nothing Then
      ' The message is set only on the columns ErrPredicate selects, so a rule can flag the empty
      ' columns alone, as the address rule does.
      chkCols.Where(Function(c) chk.ErrPredicate(r, c)).ForEach(
          Sub(c) SetCellError(r, c, err.MsgFunc(r, chkCols, c)))
    End If

    Return err Is Nothing
  End Function
#End Region
End Class
