' Keeps an ordered, index-addressed collection of CDevice objects on top of CollectionBase, with
' typed wrappers over its inner List, a Copy that copies each element through CDevice.Copy, and an
' element-wise Equals.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV422
    <XmlType(Namespace:="DataObject")> _
    Public Class CDeviceList : Inherits CollectionBase

        ''' <summary>
        ''' Casts the stored object back to CDevice; an index outside 0..Count-1 raises
        ''' ArgumentOutOfRangeException from the inner list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                Return CType(Me.List(index), CDevice)
            End Get
            Set(ByVal value As CDevice)
                Me.List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CDevice) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains go through Object.Equals, which CDevice does not override,
        ''' so they match only the same instance and not an equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CDevice) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CDevice)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CDevice) As Boolean
            Return Me.List.Contains(value)
        End Function

        Public Function Copy() As CDeviceList
            Dim objInfo As New CDeviceList
            Dim ii As Integer

            For ii = 0 To Me.Count - 1
                objInfo.Add(Item(ii).Copy)
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different count, then compares position by position with
        ''' CDevice.Equals, so the same devices in another order count as unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceList) As Boolean
            Dim ii As Integer

            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For ii = 0 To Me.Count - 1
                If objInfo.Item(ii).Equals(Me.Item(ii)) = False Then Return False
            Next
            Return True
        End Function

    End Class
End Namespace
