' A typed list of CDevice objects built on CollectionBase, serialized under the "DataObject" XML
' type namespace. Add, Insert, Remove, IndexOf, Contains and the indexer pass straight to the
' inner IList. Copy builds a deep copy through each device's own Copy. Equals compares two lists
' position by position.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV74

<System.Xml.Serialization.XmlType([Namespace]:="DataObject")> _
Public Class CDeviceList
    Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As CDevice
        Get
            Return CType(Me.List(index),CDevice)
        End Get
        Set
            Me.List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CDevice) As Integer
        ' Returns the index the device was stored at. CollectionBase rejects Nothing with
        ' ArgumentNullException.
        Return (Me.List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As CDevice) As Integer
        Return (Me.List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CDevice)
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CDevice) As Boolean
        Return (Me.List.Contains(value))
    End Function

    Public Function Copy() As CDeviceList
        Dim objInfo As New CDeviceList()
        For i As Integer = 0 To Me.Count - 1
            ' Elements keep their order, so element i of the copy is the copy of this list's
            ' element i.
            objInfo.Add(Me(i).Copy())
        Next
        Return objInfo
    End Function

    Public Overloads Function Equals(ByVal objInfo As CDeviceList) As Boolean
        If objInfo Is Nothing Then Return False 'nothing can not be equal to instance of CDeviceList
        ' Lists of different length are unequal at once. Equal lengths then need each pair at the
        ' same index to match, so the same devices in a different order compare unequal.
        If objInfo.Count <> Me.Count Then Return False
        For i As Integer = 0 To Me.Count - 1
            If objInfo(i).Equals(Me(i)) = False Then Return False 'if one element is not equal, entire array is not equal
        Next
        Return True

    End Function
End Class
End Namespace
