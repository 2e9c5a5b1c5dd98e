''' <summary>
''' ドロップダウンリスト(NLCodeListBox)が対象のコードボックスに求めるメンバーです。
''' </summary>
Public Interface INLCodeBoxCore

    Sub InitializeCode(code_p As String)
    Sub SetIndex(index As Integer, newCodeModified As Boolean)
    Function GetCodeString(item As DataRowView) As String
    Function GetDropDownListWidth() As Integer
    Sub RefsizehDropDownWidth()

    Sub OnDropDown(sender As Object, e As EventArgs)
    Sub OnDropDownClosed(sender As Object, e As EventArgs)
    Sub OnDrawListCell(sender As Object, e As DrawListCellEventArgs)

    ''' <summary>ドロップダウンリストを表示する基準のコントロール。</summary>
    ReadOnly Property DropDownViewControl As Control
    Property AutoDropDown As Boolean
    ReadOnly Property CodeMemberNdxAdj As Integer
    ReadOnly Property TextMemberNdxAdj As Integer
    ReadOnly Property FitCodeIndex As Integer
    Property CodeModified As Boolean

End Interface

''' <summary>
''' コードとテキストの 2 欄で表示するコントロールが、ドロップダウンリストに渡す配置と色です。
''' </summary>
Public Interface INLCodeBoxDuo
    Inherits INLCodeBoxCore

    ReadOnly Property CodeClientRect As Rectangle
    ReadOnly Property CodeBackColor As Color
    ReadOnly Property CodeForeColor As Color
    ReadOnly Property TextBackColor As Color
    ReadOnly Property TextForeColor As Color

End Interface
