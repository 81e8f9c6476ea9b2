' Exposes a CDevice-typed list on top of CollectionBase, whose inner List does the storing. Copy
' deep-copies each element, and Equals compares the devices position by position.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV51
<System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
Public Class CDeviceList
    Inherits CollectionBase

    ''' <summary>
    ''' Casts the stored object back to CDevice. Index range checks come from the inner list.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CDevice
        Get
            Return CType(Me.List.Item(index), CDevice)
        End Get
        Set(ByVal Value As CDevice)
            Me.List.Item(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CDevice) As Integer
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' The inner list matches with Object.Equals, which CDevice does not override. IndexOf,
    ''' Contains and Remove therefore find only the same instance, not an equal copy.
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

    ''' <summary>
    ''' Calls each element's Copy, so the new list shares no CDevice instances with this one.
    ''' </summary>
    Public Function Copy() As CDeviceList
        Dim ret As New CDeviceList
        For loop_cnt As Integer = 0 To Me.Count - 1
            ret.Add(Me.Item(loop_cnt).Copy)
        Next

        Return ret
    End Function

    ''' <summary>
    ''' Order matters. Two lists holding the same devices in different positions are not equal. Each
    ''' pair is compared with CDevice's field-by-field overload.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceList) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        For loop_cnt As Integer = 0 To Me.Count - 1
            If objInfo.Item(loop_cnt).Equals(Me.Item(loop_cnt)) = False Then
                Return False
            End If
        Next
        Return True
    End Function

End Class
End Namespace
