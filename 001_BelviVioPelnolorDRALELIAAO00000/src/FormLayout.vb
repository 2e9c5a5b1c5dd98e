' Holds a form's window state and bounds as a data contract. The empty namespace and fixed Order
' values fix the element names and their order in the serialized output.
Imports System.Runtime.Serialization

<DataContract(Namespace:="")>
Public Class FormLayout

    <DataMember(Order:=0)>
    Public Property WindowState() As FormWindowState
        Get
            Return m_WindowState
        End Get
        Set
            m_WindowState = Value
        End Set
    End Property
    Private m_WindowState As FormWindowState

    <DataMember(Order:=1)>
    Public Property Bounds() As Rectangle
        Get
            Return m_Bounds
        End Get
        Set
            m_Bounds = Value
        End Set
    End Property
    Private m_Bounds As Rectangle

End Class
