' Extension methods that type a DataView's items as DataRowView and count a DataTable's rows
' through AsCurrentRows.
Imports System.Runtime.CompilerServices
Imports BelviVio.Pelnolor.Libs

Partial Public Module Extension_DataOther

    <DebuggerStepThrough>
    <System.Runtime.CompilerServices.Extension>
    Public Function AsEnumerable(source As Data.DataView) As IEnumerable(Of Data.DataRowView)
        Return source.Cast(Of Data.DataRowView)()
    End Function

    <DebuggerStepThrough>
    <System.Runtime.CompilerServices.Extension>
    Public Function CurrentRowCount(source As Data.DataTable) As Integer
        ' The count comes from enumerating AsCurrentRows on every call.
        Return source.AsCurrentRows.Count
    End Function

End Module
