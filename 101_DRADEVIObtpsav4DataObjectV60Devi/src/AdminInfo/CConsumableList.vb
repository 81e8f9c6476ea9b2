' Provides a typed list of CConsumable entries on top of CollectionBase, serialised in the XML
' namespace DataObjectV60.Device.AdminInfo. Add, Insert, Remove, IndexOf and Contains pass
' straight to the inner list, and Copy and Equals walk the list by index.
Imports System.Xml.Serialization

Namespace AdminInfo
    <XmlType(Namespace:="DataObjectV60.Device.AdminInfo")> Public Class CConsumableList
        Inherits System.Collections.CollectionBase


        Public Sub New()
        End Sub

        ''' <summary>
        ''' The getter casts the stored entry back to CConsumable; an index outside 0 to Count - 1
        ''' raises ArgumentOutOfRangeException from the inner list.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As Device.AdminInfo.Comsumable.CConsumable
            Get
                Return CType(List(index), Device.AdminInfo.Comsumable.CConsumable)
            End Get
            Set(ByVal Value As Device.AdminInfo.Comsumable.CConsumable)
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As Device.AdminInfo.Comsumable.CConsumable) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As Device.AdminInfo.Comsumable.CConsumable) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As Device.AdminInfo.Comsumable.CConsumable)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Device.AdminInfo.Comsumable.CConsumable)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Device.AdminInfo.Comsumable.CConsumable) As Boolean
            Return (List.Contains(value))
        End Function

        ' Copy the object
        Public Function Copy() As CConsumableList

            Dim objCopy As New CConsumableList
            For i As Integer = 0 To Me.Count - 1
                ' Each entry is passed through its own Copy and added in the same order.
                objCopy.Add(Me.Item(i).Copy)
            Next

            Return objCopy
        End Function

        Public Function Equals(ByVal objInfo As CConsumableList) As Boolean
            If objInfo Is Nothing Then Return False
            ' Equality depends on order: [A, B] and [B, A] differ even though they hold the same
            ' entries. Two empty lists are equal, and Nothing is never equal.
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function

    End Class
End Namespace
