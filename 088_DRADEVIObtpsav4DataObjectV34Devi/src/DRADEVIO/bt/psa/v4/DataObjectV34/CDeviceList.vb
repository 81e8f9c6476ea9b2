' Keeps an ordered list of CDevice objects on top of CollectionBase, with typed wrappers that pass
' straight to the inner list. Copy builds a new list holding each device's own Copy, and Equals
' compares two lists position by position using CDevice's typed Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV34
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
    Public Class CDeviceList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                Return CType(List(index), CDevice)
            End Get
            Set(ByVal Value As CDevice)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CDevice) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove go through Object.Equals, and CDevice only overloads Equals
        ''' for its own type, so these find the same instance, not an equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CDevice) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CDevice)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CDevice) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CDeviceList
            Dim tmpColl As New CDeviceList
            ' Count comes from CollectionBase; each device is duplicated with CDevice.Copy, so the
            ' new list shares no device objects with this one.
            For Idx As Integer = 0 To Count - 1
                tmpColl.Add(Item(Idx).Copy)
            Next
            Return tmpColl
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different count, then compares items at the same index,
        ''' so the same devices in another order are not equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function
    End Class
End Namespace
