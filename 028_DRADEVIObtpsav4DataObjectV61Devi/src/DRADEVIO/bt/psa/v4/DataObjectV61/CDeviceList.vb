' Typed list of CDevice built on CollectionBase, where each member forwards to the untyped List
' and casts on read. Copy deep-copies every element through CDevice.Copy, and Equals requires
' equal counts and then element-wise CDevice.Equals in index order.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device
Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV61
<System.Xml.Serialization.XmlType(Namespace:="DataObject")> Public Class CDeviceList
    Inherits System.Collections.CollectionBase

    Public Sub New()
    End Sub

    Default Public Property Item(ByVal index As Integer) As CDevice
        Get
            Return CType(List(index), CDevice)
        End Get
        Set(ByVal value As CDevice)
            List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As CDevice) As Integer
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' IndexOf, Remove and Contains rely on the list's Object.Equals, which CDevice's
    ''' Equals(CDevice) overload does not override, so they match the same instance rather than an
    ''' equal copy.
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
        Dim objList As New CDeviceList()
        Dim i As Integer
        For i = 0 To Count - 1
            objList.Add(Me(i).Copy())
        Next
        Return objList
    End Function

    Public Overloads Function Equals(ByVal objInfo As CDeviceList) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Count Then
            Return False
        End If
        Dim i As Integer
        For i = 0 To Count - 1
            If Not objInfo(i).Equals(Me(i)) Then
                Return False
            End If
        Next
        Return True
    End Function

End Class
End Namespace
