' Typed list of CDiscoverInfo built on CollectionBase; CDiscover.GetMultiDiscover fills it.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.Discover.Data.Info

Namespace FindDeviceWithSNMP.Parameter.Discover.Data
#Region " Using "
#End Region
    Public Class CDiscoverCollection
        Inherits CollectionBase

        Public Sub New()
        End Sub

        Public Default Property Item(ByVal index As Integer) As CDiscoverInfo
            Get
                Return CType(List(index), CDiscoverInfo)
            End Get
            Set(ByVal value As CDiscoverInfo)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CDiscoverInfo) As Integer
            ' Returns the zero-based index where the item was stored.
            Return List.Add(value)
        End Function


        Public Function IndexOf(ByVal value As CDiscoverInfo) As Integer
            ' CDiscoverInfo does not override Equals, so IndexOf, Contains and Remove match the
            ' same object instance, not an object with equal fields.
            Return List.IndexOf(value)
        End Function


        Public Sub Insert(ByVal index As Integer, ByVal value As CDiscoverInfo)
            List.Insert(index, value)
        End Sub


        Public Sub Remove(ByVal value As CDiscoverInfo)
            ' CollectionBase throws ArgumentException if the item is not in the list.
            List.Remove(value)
        End Sub


        Public Function Contains(ByVal value As CDiscoverInfo) As Boolean
            Return List.Contains(value)
        End Function

    End Class

End Namespace
