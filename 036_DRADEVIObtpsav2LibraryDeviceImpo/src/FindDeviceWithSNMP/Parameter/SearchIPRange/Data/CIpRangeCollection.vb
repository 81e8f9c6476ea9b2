' A typed list of CIpRangeInfo built on CollectionBase. Every member forwards to the inner List
' and the indexer casts back, so an index outside 0 to Count-1 throws ArgumentOutOfRangeException.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.SearchIPRange.Data.Info

Namespace FindDeviceWithSNMP.Parameter.SearchIPRange.Data

Public Class CIpRangeCollection
    Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As CIpRangeInfo
        Get
            Return CType(List.Item(index), CIpRangeInfo)
        End Get
        Set(ByVal Value As CIpRangeInfo)
            List.Item(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CIpRangeInfo) As Integer
        Return (List.Add(value))
    End Function

    ''' <summary>
    ''' CIpRangeInfo does not override Equals, so IndexOf, Contains and Remove match the same
    ''' instance and not an equal range string.
    ''' </summary>
    Public Function IndexOf(ByVal value As CIpRangeInfo) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CIpRangeInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CIpRangeInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CIpRangeInfo) As Boolean
        Return (List.Contains(value))
    End Function
End Class
End Namespace
