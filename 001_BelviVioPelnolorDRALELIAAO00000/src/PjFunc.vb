' Shared helpers for forms cover several jobs: a yes/no prompt, DPI scaling of toolbar buttons and
' grid columns, binding a code text box to a data view, copying a row's column error into a
' message controller, greying list candidates that have no notification ID, and saving and
' restoring window placement. Window placement goes through one XML file at PjPath.GetDskPath.
' StoreFormLayout serializes a FormLayout with DataContractSerializer. LoadFormLayout reads that
' file back and clamps the bounds to the current working area through AdjustBounds. Both layout
' methods catch every exception and write it to the error log instead of letting it propagate.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.IO
Imports System.Runtime.Serialization
Imports System.Xml
Imports BelviVio.Pelnolor.Libs
Imports BelviVio.Pelnolor.Libs.Controls

''' <summary>
''' アプリケーション内で使用するメソッドを定義します。
''' </summary>
Friend NotInheritable Class PjFunc

#Region " コンストラクタ "

    ''' <summary>
    ''' クラスの新しいインスタンスを生成します。
    ''' </summary>
    ''' <remarks>
    ''' 他のクラスからこのコンストラクタを呼び出すことはできません。<br/>
    ''' このクラスのメンバは直接クラス名から呼び出してください。
    ''' </remarks>
    Private Sub New()
    End Sub

#End Region

#Region " public メソッド "

    ''' <summary>
    ''' メッセージボックスを表示し、ユーザにはいまたはＯＫが選択されたかを返します。
    ''' </summary>
    Public Shared Function QueryMessage(ByVal style As MBStyle, ByVal msg As String) As Boolean
        ' The first open form becomes the owner, so at least one form must be open. OK and Yes
        ' give True; any other result, such as No or Cancel, gives False.
        Dim owner As Form = My.Application.OpenForms(0)
        Select Case MsgBoxR.Show(owner, style, msg)
            Case DialogResult.OK, DialogResult.Yes
                Return True

            Case Else
                Return False

        End Select

    End Function

    ''' <summary>
    ''' ToolStrip 上のボタンをスケーリングします。
    ''' </summary>
    Public Shared Sub ScaleToolStripButtons(ByVal tb As ToolStrip, ByVal factor As SizeF, ByVal specified As BoundsSpecified)
        ' Runs only when height scaling is requested, yet it factors the whole Size. Buttons with
        ' AutoSize set are skipped.
        If (specified And BoundsSpecified.Height) = BoundsSpecified.Height Then
            Dim tbs As IEnumerable(Of ToolStripButton) = _
                tb.Items.OfType(Of ToolStripButton)().Where(Function(c) Not c.AutoSize)
            For Each tb1 As ToolStripButton In tbs
                tb1.Size = DpiFunc.FactoredSize(tb1.Size, factor)
            Next
        End If
    End Sub

    ''' <summary>
    ''' DataGridView 上の列幅をスケーリングします。
    ''' </summary>
    Public Shared Sub ScaleDataGridViewColumns(ByVal dgv As DataGridView, ByVal factor As SizeF, ByVal specified As BoundsSpecified)
        ' Runs only when width scaling is requested; the row header width and every column width
        ' are multiplied by the horizontal factor.
        If (specified And BoundsSpecified.Width) = BoundsSpecified.Width Then
            dgv.RowHeadersWidth = DpiFunc.FactoredWidth(dgv.RowHeadersWidth, factor)
            Dim cols As IEnumerable(Of DataGridViewColumn) = _
                dgv.Columns.OfType(Of DataGridViewColumn)()
            For Each col1 As DataGridViewColumn In cols
                col1.Width = DpiFunc.FactoredWidth(col1.Width, factor)
            Next
        End If
    End Sub

    ''' <summary>
    ''' NLCodeTextBox のコードメンバ、テキストメンバ、データソースを設定します。
    ''' </summary>
    Public Shared Sub InitCodeTextBoxDataView(ByVal ctb As NLCodeTextBox, ByVal dv As DataView, ByVal codeMember As String, ByVal textMember As String)
        ctb.CodeMember = codeMember
        ctb.TextMember = textMember
        ctb.DataView = dv
    End Sub

    ''' <summary>
    ''' 列エラーメッセージをメッセージコントローラに設定します。
    ''' </summary>
    Public Shared Function SetMessageFromDtColError(ByVal mc As IHMessageController, ByVal row As DataRow, ByVal columnName As String, ByVal includeWarn As Boolean, Optional ByVal preMsg As String = "") As Boolean
        ' Returns True only when the row has a non-empty error for this column that is not an
        ' excluded warning. Example: with includeWarn False, a warning-class error falls through,
        ' the validation message is cleared and False is returned.
        If Not (row Is Nothing) AndAlso row.HasErrors Then
            Dim err As String = row.GetColumnError(columnName)
            If Not String.IsNullOrEmpty(err) Then
                Dim info As HMessageInfo = TipMsg.GetHMessageInfoFromMessage(err)
                If Not (info = HMessageInfo.Warning AndAlso Not includeWarn) Then
                    mc.SetMessage(HMessage.Validation, info, String.Format("{0}{1}", preMsg, err))
                    Return True
                End If
            End If
        End If

        mc.ClearMessage(HMessage.Validation)
        Return False

    End Function

    ''' <summary>
    ''' 該当する届書IDがない候補を無効色で描画します。
    ''' </summary>
    Public Shared Sub CtbIdouJiyu_DrawListCell(ByVal e As DrawListCellEventArgs, ByVal myCode As String, ByVal tgtCode As String, ByVal imN1 As Boolean)
        ' An empty myCode or an empty tgtCode leaves the default colour untouched.
        If Not String.IsNullOrEmpty(myCode) Then
            If String.IsNullOrEmpty(tgtCode) Then
                Exit Sub
            End If

            ' imN1 decides argument order: when True, myCode is the first code and tgtCode the
            ' second, otherwise they swap. A GetTdkdId result of 0 means no ID for the pair, so
            ' the candidate gets the invalid colour, the lighter one when selected.
            Dim n1 As String = If(imN1, myCode, tgtCode)
            Dim n2 As String = If(imN1, tgtCode, myCode)
            Dim td As Short = DataMtn.GetTdkdId(n1, n2)

            If td = 0 Then
                e.ForeColor = If((e.State And DrawItemState.Selected) <> 0, PjColors.INVALID_TEXT_FORE_SEL, PjColors.INVALID_TEXT_FORE)
            End If

        End If
    End Sub

    ''' <summary>
    ''' 画面のレイアウトを保存します。
    ''' </summary>
    Public Shared Sub StoreFormLayout(ByVal fm As Form)
        Try
            Dim lay As New FormLayout

            lay.WindowState = fm.WindowState
            ' For a maximized or minimized form, RestoreBounds holds its normal-state rectangle,
            ' so the saved bounds always describe a normal window.
            If fm.WindowState <> FormWindowState.Normal Then
                lay.Bounds = fm.RestoreBounds
            Else
                lay.Bounds = fm.Bounds
            End If

            SerializeFormLayout(lay, PjPath.GetDskPath)

        Catch ex As Exception
            My.Application.WriteErrorLog(ex, "StoreFormLayout")
        End Try
    End Sub

    ''' <summary>
    ''' 画面のレイアウト情報を以下のパスに保存します。
    ''' </summary>
    ''' <param name="lay">保存する <see cref="FormLayout"/> オブジェクト。</param>
    ''' <param name="filePath">出力先のファイルパス。</param>
    ''' <exception cref="ArgumentNullException"><paramref name="lay" /> または <paramref name="filePath" /> が、ヌル参照の場合。</exception>
    Private Shared Sub SerializeFormLayout(ByVal lay As FormLayout, ByVal filePath As String)
        If lay Is Nothing Then
            Throw New ArgumentNullException("lay")
        End If
        If filePath Is Nothing Then
            Throw New ArgumentNullException("filePath")
        End If

        ' Writes indented UTF-8 without a byte-order mark; XmlWriter.Create replaces any existing
        ' file at the path.
        Dim ser As New DataContractSerializer(GetType(FormLayout))
        Dim settings As New XmlWriterSettings
        settings.Indent = True
        settings.Encoding = New System.Text.UTF8Encoding(False)
        Using w As XmlWriter = XmlWriter.Create(filePath, settings)
            ser.WriteObject(w, lay)
        End Using
    End Sub

    ''' <summary>
    ''' 画面のレイアウトを読み込みます。
    ''' </summary>
    Public Shared Sub LoadFormLayout(ByVal fm As Form)
        Try
            Dim p As String = PjPath.GetDskPath
            If Not File.Exists(p) Then
                Exit Sub
            End If

            Dim lay As FormLayout = DeserializeFormLayout(p)

            ' A saved minimized state is restored as Normal, so the form does not reopen
            ' minimized.
            If lay.WindowState = FormWindowState.Minimized Then
                fm.WindowState = FormWindowState.Normal
            Else
                fm.WindowState = lay.WindowState
            End If
            ' Saved bounds are clamped to the current screen, which may differ from the one
            ' they were saved on. The saved place replaces the designed start position.
            fm.StartPosition = FormStartPosition.Manual
            fm.Bounds = AdjustBounds(fm, lay.Bounds)

        Catch ex As Exception
            My.Application.WriteErrorLog(ex, "LoadFormLayout")
        End Try

    End Sub

    ''' <summary>
    ''' 以下のパスから画面のレイアウト情報を読み込みます。
    ''' </summary>
    ''' <param name="filePath">読込元のファイルパス。</param>
    ''' <returns>読み込んだ <see cref="FormLayout"/> オブジェクト。</returns>
    ''' <exception cref="ArgumentNullException"><paramref name="filePath" /> が、ヌル参照の場合。</exception>
    Private Shared Function DeserializeFormLayout(ByVal filePath As String) As FormLayout
        If filePath Is Nothing Then
            Throw New ArgumentNullException("filePath")
        End If

        Dim lay As FormLayout
        Dim ser As New DataContractSerializer(GetType(FormLayout))
        Dim settings As New XmlReaderSettings
        ' If the file does not hold a FormLayout, ReadObject or the cast throws, and
        ' LoadFormLayout logs it.
        Using r As XmlReader = XmlReader.Create(filePath, settings)
            lay = CType(ser.ReadObject(r), FormLayout)
        End Using
        Return lay
    End Function

    ''' <summary>
    ''' 画面の作業領域を加味して適切な bounds を返します。
    ''' </summary>
    Private Shared Function AdjustBounds(ByVal fm As Form, ByVal bounds As Rectangle) As Rectangle
        ' Size is clamped before position, so b.Right - w can never fall left of b.X. Example:
        ' working area (0,0,1920,1040) and saved (1800,-50,800,600) give w=800, h=600, x=1800
        ' capped to 1120, and y=0, so the result is (1120,0,800,600).
        Dim b As Rectangle = System.Windows.Forms.Screen.GetWorkingArea(fm)

        ' サイズ調整
        ' （領域を画面サイズに収める。）
        Dim w As Integer = Math.Min(bounds.Width, b.Width)
        Dim h As Integer = Math.Min(bounds.Height, b.Height)

        ' 位置調整
        ' （ウィンドウ外を表示する可能性を排除。）
        Dim x As Integer = Math.Max(bounds.X, b.X)
        Dim y As Integer = Math.Max(bounds.Y, b.Y)
        If x > b.Right - w Then x = b.Right - w
        If y > b.Bottom - h Then y = b.Bottom - h

        ' 変更後の領域
        Return New Rectangle(x, y, w, h)
    End Function

#End Region

End Class
