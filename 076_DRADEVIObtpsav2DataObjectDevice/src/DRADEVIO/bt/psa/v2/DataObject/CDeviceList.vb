' Keeps CDevice objects in a typed list built on CollectionBase. Copy builds a new list from each
' device's Copy in the same order, and Equals compares two lists position by position with
' CDevice.Equals.
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Namespace Global.DRADEVIO.bt.psa.v2.DataObject
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
    Public Class CDeviceList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                ' The cast assumes each stored item is a CDevice, and an index outside 0 to
                ' Count-1 throws ArgumentOutOfRangeException.
                Return CType(list.Item(index), CDevice)
            End Get
            Set(ByVal Value As CDevice)
                list.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CDevice) As Integer
            Return list.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CDevice) As Integer
            Return list.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
            list.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CDevice)
            list.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CDevice) As Boolean
            Return list.Contains(value)
        End Function

        Public Function Copy() As CDeviceList
            Dim Dest As New CDeviceList
            For i As Integer = 0 To Me.Count - 1
                ' Each device's Copy is added; a Nothing item would throw here.
                Dest.Add(Me(i).Copy)
            Next
            Return Dest
        End Function

        ''' <summary>
        ''' Nothing or a different count gives False. Otherwise items are compared at the same
        ''' index, so the same devices in a different order do not compare equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceList) As Boolean

            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Me.Count Then Return False

            For Index As Integer = 0 To Me.Count - 1
                If objInfo(Index).Equals(Item(Index)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class
End Namespace
