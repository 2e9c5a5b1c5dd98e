' Shared helpers for WinForms controls. They read and write numbers in text boxes and clear keyed
' cells of a DrawTablePanel. They also walk the control tree, find the innermost focused control,
' size a container to its children, and set the hold, error, highlight and value state of
' controls. The state helpers act only on controls that implement IPelnolorCtlDfcProvider,
' IPelnolorCtlContent or IFocusNext and skip any others, so callers can pass any mix of controls.
' EnumerateControls feeds the bulk operations ClearChildErrors and ClearChildValues.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports BelviVio.Pelnolor.Libs.Controls

Public NotInheritable Class CtlFunc

#Region "Constructor"

    Private Sub New()
    End Sub

#End Region ' Constructor

#Region "有効年月日"

    ''' <summary>
    ''' Parses the box as an Integer through NumGetValue. An empty or unconvertible value counts as
    ''' valid (True), so emptiness has to be checked separately. Only a parsed number reaches
    ''' DateFunc.YmdExists.
    ''' </summary>
    Shared Function Ymd_Exists(ByVal numYmd As BelviVio.Pelnolor.Libs.Controls.NumericTextBox) As Boolean
        Dim ymd As System.Nullable(Of Integer) = CtlFunc.NumGetValue(Of Integer)(numYmd)
        Return If(Not ymd.HasValue, True, DateFunc.YmdExists(ymd.Value))
    End Function

#End Region ' 有効年月日

#Region "TextBox"

#Region "TextBox <-> TValue"

#Region "共通"

    ''' <summary>
    ''' Null and empty text both count as no value, while whitespace-only text counts as a value.
    ''' </summary>
    Public Shared Function TxtNoValue(ByVal txt As System.Windows.Forms.TextBox) As Boolean

        Return String.IsNullOrEmpty(txt.Text)

    End Function

    Public Shared Function TxtHasValue(ByVal txt As System.Windows.Forms.TextBox) As Boolean

        Return Not String.IsNullOrEmpty(txt.Text)

    End Function

#End Region ' 共通

#Region "数値"

    ''' <summary>
    ''' Parsing is done by StrFunc.ToNumNullable. Only InvalidCastException is turned into Nothing;
    ''' any other exception from the conversion reaches the caller.
    ''' </summary>
    Public Shared Function NumGetValue(Of T As Structure)(ByVal txt As System.Windows.Forms.TextBox) As System.Nullable(Of T)

        Try
            Return StrFunc.ToNumNullable(Of T)(txt.Text)
        Catch ex As System.InvalidCastException
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Falls back to defaultValue whenever the one-argument overload gives Nothing, so empty text
    ''' and unconvertible text both read as the default.
    ''' </summary>
    Public Shared Function NumGetValue(Of T As Structure)(ByVal txt As System.Windows.Forms.TextBox, ByVal defaultValue As T) As T
        Dim value As System.Nullable(Of T) = CtlFunc.NumGetValue(Of T)(txt)
        Return If(Not value.HasValue, defaultValue, value.Value)
    End Function

    ''' <summary>
    ''' Same as the formatted overload with no format, so the value is written with its plain
    ''' ToString.
    ''' </summary>
    Public Shared Sub NumSetValue(Of T As Structure)(ByVal txt As System.Windows.Forms.TextBox, ByVal value As System.Nullable(Of T))
        CtlFunc.NumSetValue(Of T)(txt, value, Nothing)
    End Sub

    ''' <summary>
    ''' メモ： IFormattable型を制約とすることも検討('07/04/16)
    ''' </summary>
    ''' <param name="txt"></param>
    ''' <param name="value"></param>
    ''' <param name="format"></param>
    ''' <remarks></remarks>
    Public Shared Sub NumSetValue(Of T As Structure)(ByVal txt As System.Windows.Forms.TextBox, ByVal value As System.Nullable(Of T), ByVal format As String)

        ' Nothing clears the box, so reading the same box back with NumGetValue gives Nothing
        ' again.
        If Not value.HasValue Then
            txt.Text = ""
            Return
        End If

        Dim strValue As String = CtlFunc.FormatValue(Of T)(value.Value, format)
        ' Both checks run on the formatted string, so a format that adds a minus sign or a period
        ' is rejected too. Other added characters, such as commas, pass.
        If strValue.IndexOf("-") >= 0 Then Throw New ArgumentException("負の値を設定することはできません")   '→数値配置(置換)で解決可能だが、小数桁はどのように扱うべきか分からない
        If strValue.IndexOf(".") >= 0 Then Throw New ArgumentException("小数の値を設定することはできません") '小数部の格納先が無いため
        ' When MaxLength is set, the leftmost characters are cut and the rightmost kept: 123456
        ' with MaxLength 4 becomes 3456. A MaxLength of 0 or less skips the cut.
        If (txt.MaxLength > 0) AndAlso (strValue.Length > txt.MaxLength) Then strValue = strValue.Substring(strValue.Length - txt.MaxLength, txt.MaxLength)
        txt.Text = strValue

    End Sub

#End Region ' 数値

#Region "その他共通"

    ''' <summary>
    ''' An empty or Nothing format gives ToString. Otherwise the format is placed in a composite
    ''' item, e.g. format 000 turns 7 into 007.
    ''' </summary>
    Private Shared Function FormatValue(Of T)(ByVal value As T, ByVal format As String) As String

        If value Is Nothing Then Return Nothing
        Return If(String.IsNullOrEmpty(format), value.ToString(), String.Format("{0:" & format & "}", value))

    End Function

#End Region ' その他共通

#End Region ' TextBox <-> TValue

#End Region ' TextBox

#Region "DrawTablePanel"

#Region "DtpClearAllTexts"
    ''' <summary>
    ''' Clears the text of every cell with a non-empty Key; cells without a key keep their text.
    ''' </summary>
    Public Shared Sub DtpClearAllKeyTexts(ByVal dtp As DrawTablePanel)

        'ASSERT: 破棄中なら無視
        If dtp.Disposing Then Return

        Dim called As Boolean = False
        For Each cl As DtpCellInfo In dtp.CellInfos
            If String.IsNullOrEmpty(cl.Key) Then Continue For
            cl.Text = ""
            called = True
        Next

        'ASSERT: 不要な再描画を避ける
        If called Then
            dtp.Invalidate()
        End If

    End Sub

    ''' <summary>
    ''' Regex.IsMatch is unanchored, so pattern A also clears a cell keyed XA1; use ^ and $ to match
    ''' a whole key. Cells with a Nothing key are skipped. An empty key is still tested, so a
    ''' pattern such as ^$, or an empty pattern, reaches those cells.
    ''' </summary>
    Public Shared Sub DtpClearAllKeyTexts(ByVal dtp As DrawTablePanel, ByVal pattern As String)

        'ASSERT: 破棄中なら無視
        If dtp.Disposing Then Return

        ' An invalid pattern throws from the Regex constructor before any cell is touched.
        Dim rgx As New Regex(pattern)
        Dim called As Boolean = False
        For Each cl As DtpCellInfo In dtp.CellInfos
            If cl.Key Is Nothing OrElse Not rgx.IsMatch(cl.Key) Then Continue For
            cl.Text = ""
            called = True
        Next

        'ASSERT: 不要な再描画を避ける
        If called Then
            dtp.Invalidate()
        End If

    End Sub
#End Region ' DtpClearAllTexts

#End Region ' DrawTablePanel

#Region "Control"

#Region "EnumerateControls"
    ''' <summary>
    ''' The null check sits outside the iterator because an iterator body runs only when it is
    ''' enumerated. Here, Nothing throws at the call itself.
    ''' </summary>
    Public Shared Function EnumerateControls(ByVal parent As Control) As IEnumerable(Of Control)

        If parent Is Nothing Then Throw New System.ArgumentNullException("parent")
        Return CtlFunc.EnumerateControlsCore(parent)

    End Function

    ''' <summary>
    ''' Depth-first, with each control yielded before its own children; the parent itself is not
    ''' yielded. For a panel holding A (with child A1) and B, the order is A, A1, B.
    ''' </summary>
    Private Shared Iterator Function EnumerateControlsCore(ByVal parent As Control) As IEnumerable(Of Control)

        For Each ctl As Control In parent.Controls
            Yield ctl
            If Not ctl.HasChildren Then Continue For
            For Each ctlIn As Control In CtlFunc.EnumerateControlsCore(ctl)
                Yield ctlIn
            Next
        Next

    End Function
#End Region ' EnumerateControls

#Region "GetLeafActiveControl"

    ''' <summary>
    ''' Follows ActiveControl down through nested ContainerControls to the innermost focused
    ''' control. If the container has no active control, the container itself is returned.
    ''' </summary>
    Public Shared Function GetLeafActiveControl(ByVal parent As ContainerControl) As Control

        If parent Is Nothing Then Throw New System.ArgumentNullException("parent")

        Dim ctl As Control = parent.ActiveControl
        If ctl Is Nothing Then Return parent
        If Not TypeOf ctl Is ContainerControl Then Return ctl

        Return CtlFunc.GetLeafActiveControl(DirectCast(ctl, ContainerControl))

    End Function

    ''' <summary>
    ''' True when the innermost active control is a Button or a subclass of it.
    ''' </summary>
    Public Shared Function LeafActiveControlIsButton(ByVal parent As ContainerControl) As Boolean

        Return TypeOf CtlFunc.GetLeafActiveControl(parent) Is Button

    End Function
#End Region ' GetLeafActiveControl

#Region "FitHeight"

    ''' <summary>
    ''' Sizes the container to fit its lowest child. E.g. child bottoms 40 and 90, padding 3 top and
    ''' 5 bottom, and margin 10 give a height of 90 + 8 + 10 = 108. With useVisible set, hidden
    ''' children are ignored.
    ''' </summary>
    Public Shared Sub FitHeight(ByVal container As Control, ByVal useVisible As Boolean, ByVal bottomMargin As Int32)

        If bottomMargin < 0 Then Throw New ArgumentException("bottomMargin")
        Dim maxBottom As Int32 = CtlFunc.GetMaxBottom(container, useVisible) + container.Padding.Vertical + bottomMargin
        ' A total of zero or less leaves the height unchanged, e.g. for an empty container with no
        ' padding and no margin.
        If maxBottom <= 0 Then Return
        container.Height = maxBottom

    End Sub

    ''' <summary>
    ''' Looks only at direct children. Because the result starts at 0, children that sit wholly
    ''' above the top edge do not lower it.
    ''' </summary>
    Private Shared Function GetMaxBottom(ByVal container As Control, ByVal useVisible As Boolean) As Int32

        Dim res As Int32 = 0 'Core.Lib/MControl.vb/MCtl.FitHeight
        For Each ctl As Control In container.Controls
            If useVisible AndAlso Not ctl.Visible Then Continue For
            If ctl.Bottom > res Then res = ctl.Bottom
        Next
        Return res

    End Function

#End Region ' FitHeight

#Region "Control <-> IPelnolorCtlDfcProvider"

#Region "IsHold, SetHold"

    Public Shared Function IsHold(ByVal ctl As Control) As Boolean

        '※ IPelnolorCtlDfcProvider を実装していない場合は、false を返す ★

        Dim nctl As IPelnolorCtlDfcProvider = TryCast(ctl, IPelnolorCtlDfcProvider)
        Return If(nctl Is Nothing, False, nctl.DfcController.IsDfcHold)

    End Function

    Public Shared Sub SetHold(ByVal ctl As Control, ByVal value As Boolean)

        '※ IPelnolorCtlDfcProvider を実装していない場合は無視される ★

        Dim nctl As IPelnolorCtlDfcProvider = TryCast(ctl, IPelnolorCtlDfcProvider)
        If nctl IsNot Nothing Then
            nctl.DfcController.IsDfcHold = value
        End If

    End Sub

#End Region ' IsHold, SetHold

#Region "IsError, SetError"

    ''' <summary>
    ''' ChkFunc reads this flag and fails a check at once for a control that is already in error.
    ''' </summary>
    Public Shared Function IsError(ByVal ctl As Control) As Boolean

        '※ IPelnolorCtlDfcProvider を実装していない場合は、false を返す ★

        Dim nctl As IPelnolorCtlDfcProvider = TryCast(ctl, IPelnolorCtlDfcProvider)
        Return If(nctl Is Nothing, False, nctl.DfcController.IsDfcError)

    End Function

    Public Shared Sub SetError(ByVal ctl As Control, ByVal value As Boolean)

        '※ IPelnolorCtlDfcProvider を実装していない場合は無視される ★

        Dim nctl As IPelnolorCtlDfcProvider = TryCast(ctl, IPelnolorCtlDfcProvider)
        If nctl IsNot Nothing Then
            nctl.DfcController.IsDfcError = value
        End If

    End Sub

    ''' <summary>
    ''' Clears the flag on every descendant but not on parent itself. Update then repaints any
    ''' invalidated areas at once instead of waiting for the next paint message.
    ''' </summary>
    Public Shared Sub ClearChildErrors(ByVal parent As Control)

        For Each ctl As Control In CtlFunc.EnumerateControls(parent)
            CtlFunc.SetError(ctl, False)
        Next
        parent.Update()

    End Sub

#End Region ' IsError, SetError

#Region "SetShowHilight"

    Public Shared Sub SetShowHilight(ByVal ctl As Control, ByVal value As Boolean)

        '※ IPelnolorCtlDfcProvider を実装していない場合は無視される ★

        Dim nctl As IPelnolorCtlDfcProvider = TryCast(ctl, IPelnolorCtlDfcProvider)
        If nctl IsNot Nothing Then
            nctl.DfcController.ShowHilight = value
        End If

    End Sub

#End Region ' SetShowHilight

#Region "ClearValue"

    Public Shared Sub ClearValue(ByVal ctl As Control)

        '※ IPelnolorCtlContentを実装していない場合は無視される ★

        Dim nctl As IPelnolorCtlContent = TryCast(ctl, IPelnolorCtlContent)
        If nctl IsNot Nothing Then
            nctl.ClearValue()
        End If

    End Sub

    ''' <summary>
    ''' Descendants that do not implement IPelnolorCtlContent keep their values.
    ''' </summary>
    Public Shared Sub ClearChildValues(ByVal parent As Control)

        ' Only descendants are cleared; the value of parent itself is untouched.
        For Each f As Control In CtlFunc.EnumerateControls(parent)
            CtlFunc.ClearValue(f)
        Next

    End Sub

#End Region ' ClearValue

#Region "IsEnterKeyFocus"

    ''' <summary>
    ''' Only controls that implement IFocusNext are affected; any other control is skipped.
    ''' </summary>
    Public Shared Sub SetEnterKeyFocus(ByVal ctl As Control, ByVal value As Boolean)

        Dim nctl As IFocusNext = TryCast(ctl, IFocusNext)
        If nctl IsNot Nothing Then
            nctl.EnterKeyFocus = value
        End If

    End Sub

#End Region ' EnterKeyFocus

#End Region ' Control <-> IPelnolorCtlDfcProvider

#End Region ' Control

End Class
