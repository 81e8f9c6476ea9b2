' Typed list of CDevice objects built on CollectionBase. Each accessor casts to CDevice or
' forwards to the inner List. Copy builds a new list from every element's own Copy, and Equals
' compares two lists position by position.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV64s
<XmlType([Namespace]:="DataObject")> _
Public Class CDeviceList
    Inherits Collections.CollectionBase

    Public Sub New()

    End Sub

    Default Public Property Item(ByVal index As Integer) As CDevice
        Get
            Return CType(List.Item(index), CDevice)
        End Get
        Set(ByVal value As CDevice)
            List.Item(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As CDevice) As Integer
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As CDevice) As Integer

        Return (List.IndexOf(value))

    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
        List.Insert(index, value)
    End Sub 'Insert

    Public Sub Remove(ByVal value As CDevice)
        List.Remove(value)
    End Sub 'Remove   

    Public Function Contains(ByVal value As CDevice) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' Copies are appended in index order, so the new list keeps the original order.
    ''' </summary>
    Public Function Copy() As CDeviceList
        Dim listDeviceList As New CDeviceList
        Dim i As Integer
        For i = 0 To Me.Count - 1
            Call listDeviceList.Add(Me.Item(i).Copy)
        Next i
        Return listDeviceList
    End Function

    ''' <summary>
    ''' Returns False for Nothing or a different count. Otherwise it asks each of objInfo's elements
    ''' whether it equals the element at the same index here, so the same devices in another order
    ''' compare unequal and two empty lists are equal.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceList) As Boolean

        If objInfo Is Nothing Then
            Return False
        End If

        If objInfo.Count <> Me.Count Then
            Return False
        End If

        Dim iIndex As Integer
        For iIndex = 0 To Me.Count - 1
            If objInfo.Item(iIndex).Equals(Me.Item(iIndex)) = False Then
                Return False
            End If
        Next

        Return True

    End Function

End Class
End Namespace
