' Reads a BindingSource bound to a DataView. It gives the current row as a DataRowView or DataRow,
' the underlying DataView, and the bindings of the source's CurrencyManager. Every function throws
' ArgumentNullException for a Nothing source. The first two functions lack the Extension attribute
' and are called as plain module functions.
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Public Module Extension_BindingSource


    Public Function ToCurrentRowView(bs As BindingSource) As DataRowView
        If bs Is Nothing Then Throw New ArgumentNullException(NameOf(bs))
        ' Position is below zero when there is no current item. Nothing is also returned when the
        ' current item is not a DataRowView.
        If bs.Position < 0 Then Return Nothing
        Return TryCast(bs.Current, DataRowView)
    End Function

    Public Function ToCurrentRow(bs As BindingSource) As DataRow
        If bs Is Nothing Then Throw New ArgumentNullException(NameOf(bs))
        Dim rowView = If(bs.Position < 0, Nothing, TryCast(bs.Current, DataRowView))
        Return If(rowView IsNot Nothing, rowView.Row, Nothing)
    End Function

    <DebuggerStepThrough>
    <System.Runtime.CompilerServices.Extension>
    Public Function InternalDataView(bs As BindingSource) As DataView
        If bs Is Nothing Then Throw New ArgumentNullException(NameOf(bs))
        ' DirectCast throws InvalidCastException when the list is not a DataView.
        Return DirectCast(bs.List, DataView)
    End Function

    <DebuggerStepThrough>
    <System.Runtime.CompilerServices.Extension>
    Public Function EnumerateBindings(bs As BindingSource) As IEnumerable(Of Binding)
        If bs Is Nothing Then Throw New ArgumentNullException(NameOf(bs))
        Return bs.CurrencyManager.Bindings.Cast(Of Binding)
    End Function

End Module
