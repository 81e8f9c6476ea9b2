' Gives a typed, ordered list of CDevice objects on CollectionBase. Copy builds a new list from
' each device's own Copy, and Equals compares the lists position by position through each device's
' Equals.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports System.Collections
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.bt.psa.v3.DataObjectV30
    <XmlType(Namespace:="DataObject")> _
    Public Class CDeviceList
        Inherits CollectionBase

        ''' <summary>
        ''' An index outside 0 to Count - 1 throws from the underlying list.
        ''' </summary>
        Default Public Property Item(ByVal index As Int32) As CDevice
            Get
                Return DirectCast(MyBase.List(index), CDevice)
            End Get
            Set(ByVal Value As CDevice)
                MyBase.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CDevice) As Int32
            Return MyBase.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CDevice) As Int32
            Return MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Int32, ByVal value As CDevice)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CDevice)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CDevice) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' Devices are added in the same order, so each position in the copy matches the source.
        ''' </summary>
        Public Function Copy() As CDeviceList
            Dim mirror As New CDeviceList
            For index As Integer = 0 To Me.Count - 1
                mirror.Add(Me.Item(index).Copy)
            Next 'index As Integer = 0 To Me.Count - 1

            Return mirror
        End Function '  [Copy]

        ''' <summary>
        ''' Nothing or a differing count returns False first. Devices are then compared pairwise by
        ''' position, so the same devices in another order do not compare equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceList) As Boolean
            Dim imageInfo As CDeviceList = objInfo

            If imageInfo Is Nothing Then Return False
            If imageInfo.Count <> Me.Count Then Return False

            For loopc As Integer = 0 To Me.Count - 1
                If imageInfo.Item(loopc).Equals(Me.Item(loopc)) = False Then
                    Return False
                End If
            Next 'loopc As Integer = 0 To Me.Count - 1

            Return True

        End Function '  [Equals]
    End Class
End Namespace
