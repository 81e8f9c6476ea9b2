' Converts V2.3 abbreviated-address entries to V3.1 in two stages. Each method runs the V23toV30
' conversion first, then feeds its V3.0 result into the matching V30toV31 method. The V3.0 object
' is only an intermediate and never reaches the caller.
Namespace V23toV31.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection
            Return (V30toV31.Address.CAbbr.CreateCollection(V23toV30.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list is first turned into a fresh V3.0 collection; only the V3.1
            ' step writes into destList.
            Return (V30toV31.Address.CAbbr.MoveCollection(V23toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex))
        End Function


        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, _
        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
            Return V30toV31.Address.CAbbr.ConvertItem(V23toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function

    End Class
End Namespace
