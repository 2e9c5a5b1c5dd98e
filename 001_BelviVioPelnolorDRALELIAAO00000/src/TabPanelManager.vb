''' <summary>
''' Tracks which TabPanel is active among the panels found under a container, using the tab-index
''' order held by TabPanelOrder. Every switch goes through SetActiveTab. It first raises
''' ActiveTabChanging so that a handler can cancel. It then deselects the old tab, selects the new
''' one and raises ActiveTabChanged. The Present* events report each tab's state to listeners, so
''' listeners must subscribe before InitializeTabs runs to see the initial states. Next, previous
''' and first selection consider only enabled tabs, and next and previous wrap around the ends.
''' </summary>
Public Class TabPanelManager

    Public Sub New(container_p As Control)
        MyBase.New()
        ' The order is built once here, so panels added to the container later are not tracked.
        m_TabOrder = New TabPanelOrder(container_p)
    End Sub

    ''' <summary>
    ''' タブの初期化
    ''' </summary>
    Public Sub InitializeTabs()
        ' Raises one state event per panel so that listeners can show its starting look. Enabled
        ' panels are always reported as deselected, because m_ActiveTab is neither read nor reset
        ' here.
        For Each t In m_TabOrder.Tabs
            If (t.Enabled) Then
                FirePresentTabDeselected(t)
            Else
                FirePresentTabDisabled(t)
            End If
        Next
    End Sub

    ' アクティブに設定
    Protected Sub FirePresentTabSelected(tab As Controls.TabPanel)
        ' The panel is enabled before the event is raised, so listeners always see Enabled set to
        ' True.
        tab.Enabled = True
        Dim args = New TabEventArgs(tab)
        OnPresentTabSelected(args)
    End Sub

    ' 属性を手動で変更する手段はないが、ロジックによる属性の復元のためのイベント
    Protected Sub FirePresentTabDeselected(tab As Controls.TabPanel)
        ' A deselected tab also stays enabled; only FirePresentTabDisabled turns Enabled off.
        tab.Enabled = True
        Dim args = New TabEventArgs(tab)
        OnPresentTabDeselected(args)
    End Sub

    ' 非アクティブに設定
    Protected Sub FirePresentTabDisabled(tab As Controls.TabPanel)
        ' Enabled is cleared before the event is raised, so listeners already see the disabled
        ' state.
        tab.Enabled = False
        Dim args = New TabEventArgs(tab)
        OnPresentTabDisabled(args)
    End Sub

    ' 属性を手動で変更する手段はないが、ロジックによる属性の復元のためのイベント
    Public Event PresentTabSelected As EventHandler(Of TabEventArgs)
    ''' <summary>
    ''' Each Overridable On* hook lets a subclass act around the RaiseEvent or replace it.
    ''' </summary>
    Protected Overridable Sub OnPresentTabSelected(args As TabEventArgs)
        RaiseEvent PresentTabSelected(Me, args)
    End Sub

    ' 属性を手動で変更する手段はないが、ロジックによる属性の復元のためのイベント
    Public Event PresentTabDeselected As EventHandler(Of TabEventArgs)
    Protected Overridable Sub OnPresentTabDeselected(args As TabEventArgs)
        RaiseEvent PresentTabDeselected(Me, args)
    End Sub

    ' 属性を手動で変更する手段はないが、ロジックによる属性の復元のためのイベント
    Public Event PresentTabDisabled As EventHandler(Of TabEventArgs)
    Protected Overridable Sub OnPresentTabDisabled(args As TabEventArgs)
        RaiseEvent PresentTabDisabled(Me, args)
    End Sub

    ''' <summary>
    ''' Raised before a switch. Setting Cancel on the args makes SetActiveTab return False, and
    ''' nothing changes.
    ''' </summary>
    Public Event ActiveTabChanging As EventHandler(Of TabCancelEventArgs)
    Protected Overridable Sub OnActiveTabChanging(args As TabCancelEventArgs)
        RaiseEvent ActiveTabChanging(Me, args)
    End Sub


    Public Event ActiveTabChanged As EventHandler(Of TabEventArgs)
    Protected Overridable Sub OnActiveTabChanged(args As TabEventArgs)
        RaiseEvent ActiveTabChanged(Me, args)
    End Sub

    Public Sub SetDisableTab(tab As Controls.TabPanel)
        ' Refuses null and the active tab, so this method can never disable the active tab. A tab
        ' that is already disabled returns without a second event.
        If (tab Is Nothing) Then Throw New ArgumentNullException("tab")
        If (tab Is m_ActiveTab) Then Throw New ArgumentException("アクティブなタブを非活性にすることは出来ません")
        If Not (tab.Enabled) Then Exit Sub
        FirePresentTabDisabled(tab)
    End Sub

    ''' <summary>
    ''' アクティブなタブを設定する
    ''' </summary>
    ''' <returns>設定の成否</returns>
    Public Function SetActiveTab(tab As Controls.TabPanel) As Boolean
        ' Returns False without raising any event for null, for the tab that is already active, or
        ' for a disabled tab.
        If (tab Is Nothing) Then Return False
        If (tab Is m_ActiveTab) Then Return False
        If Not (tab.Enabled) Then Return False

        ' Handlers see the candidate tab in the args, while m_ActiveTab still holds the old tab as
        ' they run.
        Dim args1 = New TabCancelEventArgs(tab)
        OnActiveTabChanging(args1)
        If (args1.Cancel) Then Return False

        ' On the first activation there is no previous tab to deselect.
        If (m_ActiveTab IsNot Nothing) Then
            FirePresentTabDeselected(m_ActiveTab)
        End If
        ' The field is updated before the Selected and Changed events, so handlers that read
        ' ActiveTab get the new tab.
        m_ActiveTab = tab
        FirePresentTabSelected(m_ActiveTab)
        Dim args2 = New TabEventArgs(m_ActiveTab)
        OnActiveTabChanged(args2)

        Return True
    End Function

    ''' <summary>
    ''' Needs an active tab. If no other tab qualifies, GetNextTab returns Nothing and this returns
    ''' False. For example, when the active tab is the only enabled one, both wrapped scans skip it.
    ''' </summary>
    Private Function SelectActiveTab(forward As Boolean, enabledOnly As Boolean, wrap As Boolean) As Boolean
        If (m_ActiveTab Is Nothing) Then Throw New InvalidOperationException("ActiveTabが設定されていません")
        Dim nextTab = m_TabOrder.GetNextTab(m_ActiveTab, forward, enabledOnly, wrap)
        If (nextTab Is Nothing) Then Return False
        Return SetActiveTab(nextTab)
    End Function

    Public Sub SelectFirstTab()
        ' If the first enabled tab is already active, nothing happens. If there are no tabs, if
        ' none is enabled, or if the change is cancelled, SetActiveTab returns False and this
        ' throws.
        Dim firstTab = m_TabOrder.GetFirstTab(True)
        If (firstTab IsNot Nothing AndAlso firstTab Is m_ActiveTab) Then Exit Sub
        If Not (SetActiveTab(firstTab)) Then Throw New InvalidOperationException("タブが存在しない、全てのタブが非活性、または先頭タブの選択がキャンセルされました")
    End Sub

    Public Sub SelectNextTab()
        ' The Boolean result is dropped, so a move that fails or is cancelled is silent to the
        ' caller.
        SelectActiveTab(True, True, True)
        Return
    End Sub

    Public Sub SelectPrevTab()
        SelectActiveTab(False, True, True)
        Return
    End Sub

    Public Function SetActiveContent(contentType As Type) As Boolean
        If (contentType Is Nothing) Then Throw New ArgumentNullException("contentType")
        ' Picks the first panel in tab order whose ContentType is this exact Type object, so
        ' panels with a derived type do not match.
        Dim tab = m_TabOrder.Tabs.FirstOrDefault(Function(c As Controls.TabPanel) c.ContentType Is contentType)
        If (tab Is Nothing) Then Return False
        Return SetActiveTab(tab)
    End Function

    Public ReadOnly Property ActiveTab As Controls.TabPanel
        Get
            Return m_ActiveTab
        End Get
    End Property

    Public ReadOnly Property ActiveTabIndex As Integer
        Get
            ' Gives -1 when no tab is active, and also when the active tab is not in the ordered
            ' array.
            Return m_TabOrder.GetTabIndex(m_ActiveTab)
        End Get
    End Property

    Public ReadOnly Property Tabs As Controls.TabPanel()
        Get
            ' Returns the same array that TabPanelOrder holds, not a copy.
            Return m_TabOrder.Tabs
        End Get
    End Property

    Private m_TabOrder As TabPanelOrder   ' タブ順
    Private m_ActiveTab As Controls.TabPanel = Nothing    ' アクティブなタブページ
End Class

''' <summary>
''' Carries the tab an event concerns; the tab is fixed when the args are built.
''' </summary>
Public Class TabEventArgs
    Inherits EventArgs

    Public Sub New(tab_p As Controls.TabPanel)
        m_Tab = tab_p
    End Sub

    Public ReadOnly Property Tab As Controls.TabPanel
        Get
            Return m_Tab
        End Get
    End Property

    Private m_Tab As Controls.TabPanel

End Class

''' <summary>
''' Adds a Cancel flag that starts as False; ActiveTabChanging handlers set it to veto the switch.
''' </summary>
Public Class TabCancelEventArgs
    Inherits System.ComponentModel.CancelEventArgs

    Public Sub New(tab_p As Controls.TabPanel)
        MyBase.New(False)
        m_Tab = tab_p
    End Sub

    Public ReadOnly Property Tab As Controls.TabPanel
        Get
            Return m_Tab
        End Get
    End Property

    Private m_Tab As Controls.TabPanel


End Class


''' <summary>
''' Holds the TabPanels under a container in tab-index order and answers position queries against
''' that fixed array.
''' </summary>
Public Class TabPanelOrder

    Public Sub New(container_p As Control)
        Dim Tabs = BelviVio.Pelnolor.Libs.CtlFunc.EnumerateControls(container_p).OfType(Of Controls.TabPanel)
        Dim sortedTabs = Pelnolor.Libs.TabIndexTool.SortCtls(Tabs).Cast(Of Controls.TabPanel)
        ' Array.IndexOf on this array finds tabs by reference.
        m_Tabs = sortedTabs.ToArray()
    End Sub

    Public Function GetFirstTab(enabledOnly As Boolean) As Controls.TabPanel
        ' When enabledOnly is False the predicate is always True, so this gives the first tab in
        ' order. It gives Nothing for an empty array or when no tab qualifies.
        Return m_Tabs.FirstOrDefault(Function(t As Controls.TabPanel) If(enabledOnly, t.Enabled, True))
    End Function

    Public Function GetNextTab(tab As Controls.TabPanel, forward As Boolean, enabledOnly As Boolean, wrap As Boolean) As Controls.TabPanel
        Dim pos = Array.IndexOf(m_Tabs, tab)
        ' A tab that is not in the array gives a position of -1, so the result is Nothing.
        If (pos < 0) Then Return Nothing
        Dim i As Integer
        ' Going forward, the scan runs from after pos to the end, then, when wrap is set, from
        ' index 0 up to pos. The starting tab is never returned. Example: with five tabs, pos 3
        ' and tab 4 disabled, index 4 is skipped and tab 0 is returned.
        If (forward) Then
            For i = pos + 1 To m_Tabs.Length - 1
                If (IsTab(m_Tabs(i), enabledOnly)) Then Return m_Tabs(i)
            Next
            If (wrap) Then
                For i = 0 To pos - 1
                    If (IsTab(m_Tabs(i), enabledOnly)) Then Return m_Tabs(i)
                Next
            End If
        Else
            ' Going backward mirrors this: from pos-1 down to 0, then, when wrap is set, from the
            ' last index down to pos+1.
            For i = pos - 1 To 0 Step -1
                If (IsTab(m_Tabs(i), enabledOnly)) Then Return m_Tabs(i)
            Next
            If (wrap) Then
                For i = m_Tabs.Length - 1 To pos + 1 Step -1
                    If (IsTab(m_Tabs(i), enabledOnly)) Then Return m_Tabs(i)
                Next
            End If
        End If
        Return Nothing
    End Function

    Private Function IsTab(tab As Controls.TabPanel, enabledOnly As Boolean) As Boolean
        If (enabledOnly) Then
            ' When enabledOnly is False, every tab qualifies, disabled ones included.
            If Not tab.Enabled Then Return False
        End If
        Return True
    End Function

    Public Function GetTabIndex(tab As Controls.TabPanel) As Integer
        ' Nothing is mapped to -1 explicitly instead of being searched for in the array.
        If (tab Is Nothing) Then Return -1
        Return Array.IndexOf(m_Tabs, tab)
    End Function

    Public ReadOnly Property Tabs As Controls.TabPanel()
        Get
            Return m_Tabs
        End Get
    End Property

    Private m_Tabs As Controls.TabPanel()
End Class
