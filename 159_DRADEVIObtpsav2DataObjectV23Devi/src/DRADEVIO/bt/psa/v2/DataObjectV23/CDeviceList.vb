' Keeps devices in list order on top of CollectionBase, with the typed Item indexer and the Add
' method that XmlSerializer uses, under the XML namespace "DataObject". Copy fills a new list with
' each device's own Copy. Equals compares device by device in position order, so the same devices
' in a different order are unequal.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.bt.psa.v2.DataObjectV23
    <XmlType(Namespace:="DataObject")> Public Class CDeviceList
        Inherits System.Collections.CollectionBase

#Region "Define Accessor"

        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                Return CType(List.Item(index), CDevice)
            End Get
            Set(ByVal Value As CDevice)
                List.Item(index) = Value
            End Set
        End Property

#End Region


        Public Function Add(ByVal value As CDevice) As Integer
            Return List.Add(value)
        End Function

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

#Region "コピー"
        Public Function Copy() As CDeviceList
            Dim myCopy As New CDeviceList
            For iLoop As Integer = 0 To Count - 1
                ' A Nothing element makes Copy throw, because each element's own Copy is called.
                myCopy.Add(Item(iLoop).Copy)
            Next
            Return myCopy
        End Function

#End Region

#Region "比較"
        ''' <summary>
        ''' Nothing or a different count returns false before any element is compared; otherwise
        ''' each pair is compared with CDevice's Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceList) As Boolean
            If objInfo Is Nothing Then Return False
            If Not objInfo.Count = Count Then Return False
            For iLoop As Integer = 0 To Count - 1
                If Not objInfo.Item(iLoop).Equals(Item(iLoop)) Then Return False
            Next
            Return True
        End Function

#End Region


    End Class
End Namespace
