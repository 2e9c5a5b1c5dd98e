' Finds the controls flagged in error under a parent and moves focus to one of them, and also
' moves focus on Enter or Shift+Enter. EnumErrorControls walks every descendant through
' CtlFunc.EnumerateControls and keeps those whose IPelnolorCtlDfcProvider controller reports an
' error. SelectFirstErrorControl passes that list to TabIndexTool.CollectCtlHTabIndexes and
' selects the control of element 0 of the result.
Imports System.Windows.Forms

Public NotInheritable Class FocusTool

    Private Sub New()
    End Sub

#Region "CollectErrorControls"
    Private Class EnumErrorControls

        ''' <summary>
        ''' Reused across Execute calls: each call clears it first, and ErrorControls returns this
        ''' same list object.
        ''' </summary>
        Private m_ErrorControls As New List(Of Control)

        Public Sub Execute(ByVal parent As Control, ByVal includeHold As Boolean)

            m_ErrorControls.Clear()

            For Each f As Control In CtlFunc.EnumerateControls(parent)
                If Not Me.IsErrorControl(f, includeHold) Then Continue For
                m_ErrorControls.Add(f)
            Next

        End Sub

        Protected Function IsErrorControl(ByVal ctl As Control, ByVal includeHold As Boolean) As Boolean
            Dim nctrl As IPelnolorCtlDfcProvider = TryCast(ctl, IPelnolorCtlDfcProvider)
            If nctrl Is Nothing Then Return False

            With nctrl.DfcController
                ' Held controls count only when includeHold is True. E.g. a control with both
                ' IsDfcError and IsDfcHold set is skipped when includeHold is False.
                Return .IsDfcError AndAlso (If(includeHold, True, Not .IsDfcHold))
            End With
        End Function

        Public ReadOnly Property ErrorControls() As List(Of Control)
            <System.Diagnostics.DebuggerHidden()>
            Get
                Return Me.m_ErrorControls
            End Get
        End Property
    End Class

    Private Shared Function CollectErrorControls(ByVal parent As Control) As List(Of Control)

        Dim eec As New EnumErrorControls
        ' Passes False, so held controls never receive focus through SelectFirstErrorControl.
        eec.Execute(parent, False)
        Return eec.ErrorControls

    End Function
#End Region ' CollectErrorControls

#Region "GetFirstErrorControl"
    Private Shared Function GetFirstErrorControl(ByVal parent As Control) As Control

        Dim coll As List(Of Control) = FocusTool.CollectErrorControls(parent)
        ' If no control is flagged, this gives Nothing, and the caller then returns False.
        If coll.Count = 0 Then Return Nothing

        Dim ctlcoll = TabIndexTool.CollectCtlHTabIndexes(coll)
        'ASSERT: コントロールの総数は画面を埋め尽くしても小さい数の筈 (MAX=10^4=10,000?)
        Return ctlcoll(0).Ctl

    End Function
#End Region ' GetFirstErrorControl

#Region "SelectFirstErrorControl"
    Public Shared Function SelectFirstErrorControl(ByVal parent As Control) As Boolean

        Dim first As Control = FocusTool.GetFirstErrorControl(parent)
        If first Is Nothing Then Return False
        ' Returns True once Select has been called; whether focus actually moved is not checked.
        first.Select()
        Return True

    End Function
#End Region ' SelectFirstErrorControl

#Region "SelectNextByEnterKey"
    ''' <summary>
    ''' Enter で次の、Shift+Enter で前のコントロールへフォーカスを移します（IFocusNext.EnterKeyFocus 用）。
    ''' </summary>
    ''' <returns>フォーカスを移した場合 True</returns>
    Friend Shared Function SelectNextByEnterKey(ByVal ctl As Control, ByVal keyData As Keys) As Boolean

        ' Only plain Enter and Shift+Enter are handled. Other keys, including Ctrl+Enter, return
        ' False and are left to the caller.
        If keyData <> Keys.Enter AndAlso keyData <> (Keys.Shift Or Keys.Enter) Then Return False
        Dim container As Control = TryCast(ctl.GetContainerControl(), Control)
        If container Is Nothing Then Return False
        ' Enter moves forward and Shift+Enter backward. Only tab-stop controls are chosen, nested
        ' containers are searched, and the search wraps at the end.
        Return container.SelectNextControl(ctl, keyData = Keys.Enter, True, True, True)

    End Function
#End Region ' SelectNextByEnterKey

End Class
