' Sorts WinForms controls by nested tab order. Each control is wrapped with the TabIndex values of
' its ancestors and itself, root first, and the wrappers are compared as sequences.
' CollectCtlHTabIndexes builds and sorts the wrappers, and SortCtls returns just the controls in
' that order.
Imports System.Windows.Forms

Public NotInheritable Class TabIndexTool
    Private Sub New()
    End Sub
#Region "Nested type: CtlHTabIndex"
    Public Class CtlHTabIndex
        Implements IComparable(Of CtlHTabIndex)

        Public Sub New(ctl_p As Control)
            m_Ctl = ctl_p
            Dim tabIndexes As New List(Of Integer)
            GetTabIndex(ctl_p, tabIndexes)
            ' GetTabIndex records the control first and then each parent, so reversing puts the
            ' outermost ancestor first: a form at 0, a panel at 2 and a button at 1 give [0, 2,
            ' 1].
            tabIndexes.Reverse()
            m_HTabIndex = tabIndexes.ToArray()
        End Sub

        Private m_Ctl As Control

        Private Shared Sub GetTabIndex(ctl As Control, tabIndexes As List(Of Integer))
            tabIndexes.Add(ctl.TabIndex)
            If ctl.Parent IsNot Nothing Then
                GetTabIndex(ctl.Parent, tabIndexes)
            End If
        End Sub

        Public ReadOnly Property Ctl() As Control
            Get
                Return m_Ctl
            End Get
        End Property

        Private m_HTabIndex() As Integer

        Public ReadOnly Property HTabIndex As Integer()
            Get
                Return m_HTabIndex
            End Get
        End Property

        Public Function CompareTo(other As CtlHTabIndex) As Integer Implements IComparable(Of CtlHTabIndex).CompareTo
            ' Compares only the shared prefix, one element at a time. If that prefix is equal, the
            ' shorter chain sorts first, so [0, 2] comes before [0, 2, 1].
            Dim length = Math.Min(m_HTabIndex.Length, other.m_HTabIndex.Length) - 1
            For i As Integer = 0 To length
                Dim result = m_HTabIndex(i).CompareTo(other.m_HTabIndex(i))
                If result <> 0 Then
                    Return result
                End If
            Next
            Return m_HTabIndex.Length - other.m_HTabIndex.Length
        End Function

        Public Overrides Function ToString() As String
            Dim sb As New Text.StringBuilder
            For index = 0 To m_HTabIndex.Length - 1
                sb.Append(m_HTabIndex(index)).Append(".")
            Next
            ' Drops the trailing dot, which gives text such as "0.2.1 name".
            If sb.Length > 0 Then
                sb.Length -= 1
            End If
            sb.Append(" ").Append(m_Ctl.Name)
            Return sb.ToString()
        End Function

    End Class
#End Region

    Public Shared Function CollectCtlHTabIndexes(ctls As IEnumerable(Of Control)) As CtlHTabIndex()
        Dim ctlHTabIndexes = From ctl In ctls Select New CtlHTabIndex(ctl)
        ' Order By sorts with CompareTo through IComparable.
        Return (From ctl In ctlHTabIndexes Order By ctl).ToArray
    End Function

    Public Shared Function SortCtls(ctls As IEnumerable(Of Control)) As IEnumerable(Of Control)
        Dim ctlHTabIndexes = CollectCtlHTabIndexes(ctls)
        Return (From cti In ctlHTabIndexes Select cti.Ctl).ToArray
    End Function

End Class
