''' <summary>
''' キーとショートカット アイテムの対応を保持します。
''' </summary>
Public Class UfShortcutKeyCollection

    Private ReadOnly m_Items As New Dictionary(Of Keys, IUfShortcutItem)

    ''' <param name="getIsHandled">キーを処理済みとするか返す関数。Nothing なら常に処理済み</param>
    Public Sub Add(ByVal key As Keys, ByVal item As ToolStripItem, ByVal getIsHandled As Func(Of Boolean))
        ' Dictionary.Add throws on a key that is already registered. The ToolStripItem counts as
        ' enabled only while it is both Enabled and Available, and this is checked each time the
        ' key is pressed.
        m_Items.Add(key, New UfShortcutItem(Function() item.Enabled AndAlso item.Available, AddressOf item.PerformClick, getIsHandled))
    End Sub

    ''' <param name="getIsHandled">キーを処理済みとするか返す関数。Nothing なら常に処理済み</param>
    Public Sub Add(ByVal key As Keys, ByVal action As Action, ByVal getIsHandled As Func(Of Boolean))
        ' An action is always enabled, so its key always runs the action.
        m_Items.Add(key, New UfShortcutItem(Function() True, action, getIsHandled))
    End Sub

    ''' <summary>
    ''' This is Friend so that UfContent.ProcessCmdKey can look up a pressed key.
    ''' </summary>
    Friend Function TryGetValue(ByVal key As Keys, ByRef item As IUfShortcutItem) As Boolean
        Return m_Items.TryGetValue(key, item)
    End Function

    Private Class UfShortcutItem
        Implements IUfShortcutItem

        Private ReadOnly m_Enabled As Func(Of Boolean)
        Private ReadOnly m_Click As Action
        Private ReadOnly m_GetIsHandled As Func(Of Boolean)

        Public Sub New(enabled As Func(Of Boolean), click As Action, getIsHandled As Func(Of Boolean))
            m_Enabled = enabled
            m_Click = click
            m_GetIsHandled = getIsHandled
        End Sub

        Public Function GetIsHandled() As Boolean Implements IUfShortcutItem.GetIsHandled
            ' With no handler given the key is always treated as handled, which stops further
            ' processing in UfContent.
            Return m_GetIsHandled Is Nothing OrElse m_GetIsHandled()
        End Function

        Public ReadOnly Property Enabled As Boolean Implements IUfShortcutItem.Enabled
            Get
                ' The delegate runs on every read, so the value follows the current state of the
                ' item.
                Return m_Enabled()
            End Get
        End Property

        Public Sub PerformClick() Implements IUfShortcutItem.PerformClick
            m_Click()
        End Sub

    End Class

End Class
