' Counts how often each record code occurs, as a read-only map from code to count.
Imports System.Collections.ObjectModel
Imports BelviVio.Pelnolor.Libs
Imports BelviVio.Pelnolor.UserContents.DataSpec

Public Class TdkdSummary
    Private m_Items As IDictionary(Of String, Int32)

    Public Sub New(rcs As IEnumerable(Of String))
        m_Items = New ReadOnlyDictionary(Of String, Int32)(
            rcs.GroupBy(Function(r) r).ToDictionary(Function(g) g.Key, Function(g) g.Count))
    End Sub

    Public ReadOnly Property Items As IDictionary(Of String, Int32)
        Get
            Return m_Items
        End Get
    End Property

    Public ReadOnly Property TotalCount As Int32
        Get
            ' Sum over all codes. For example, codes A, A, B give A:2 and B:1, with a total of 3.
            Return m_Items.Values.Sum()
        End Get
    End Property
End Class
