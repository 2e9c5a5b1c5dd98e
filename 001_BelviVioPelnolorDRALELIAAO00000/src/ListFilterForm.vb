''' <summary>
''' 検索条件フォーム (一覧入力の表示行を絞り込む)
''' </summary>
Public Class ListFilterForm
    Inherits Controls.UserForm

    ''' <summary>
    ''' 加入者番号・氏名(カナ・漢字)にキーワードを含む行に絞り込む。空なら解除。
    ''' </summary>
    Private Sub btnFilter_Click(sender As Object, e As EventArgs) Handles btnFilter.Click
        ' ツールバーのボタンと同じく、一覧の編集中のセルと行を先に確定する (編集中のまま表示行が入れ替わると、その値が別の行に書かれる)
        Dim list As Control = Me
        ' This walks up the parent chain to the enclosing ListInputForm. Without one, validation
        ' is skipped.
        Do Until list Is Nothing OrElse TypeOf list Is ListInputForm
            list = list.Parent
        Loop
        If list IsNot Nothing AndAlso Not DirectCast(list, ListInputForm).ValidateData() Then Return

        ' RowFilter の LIKE で特別な文字を [] で囲み、引用符を重ねる
        Dim keyword = String.Concat(txtKeyword.Text.Trim().Select(
            Function(c) If("*%[]".IndexOf(c) >= 0, $"[{c}]", If(c = "'"c, "''", c.ToString()))))

        ' An escaped keyword such as "50[%]" or "O''Neil" matches as a substring of the number or
        ' either name. An empty keyword clears the filter.
        PjData.Usr.DvTDKD.RowFilter = If(keyword = "", "",
            String.Format("CONVERT(knyu_no, 'System.String') LIKE '%{0}%' OR simei_kn LIKE '%{0}%' OR simei_kj LIKE '%{0}%'", keyword))
    End Sub

End Class
