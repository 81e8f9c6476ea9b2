' Converts CAbbr address entries from V23 to V53 in two stages. Each call first converts to V30
' with the V30 library, then hands that result to the V30-to-V53 converter, so nothing goes
' directly from V23 to V53.
Namespace V23toV53.Address
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
        ' The inner call builds a complete V30 collection, which becomes the only input of the V53
        ' CreateCollection.
        Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' The whole source list is converted to V30 first. intStartIndex is then applied by the
        ' V53 MoveCollection to that V30 list, not to the V23 list.
        Dim objV30List As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(objV30List, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
        ' Nothing is passed as the V30 destination, so the intermediate object is whatever the V30
        ' step returns. Only dest is forwarded, by reference, to the second stage.
        Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
    End Function

End Class
End Namespace
