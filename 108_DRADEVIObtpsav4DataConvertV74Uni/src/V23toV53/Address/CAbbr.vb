' Converts abbreviated address entries from V2.3 to V5.3 in two hops. Each input is first turned
' into V3.0 objects by DataConvertV30's V23toV30 converter. That intermediate is then handed to
' DataConvertV74's V30toV53 converter, whose result is returned.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV53.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection
            Return DataConvertV74.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DataObjectV53.Device.Address.CAbbrCollection, _
            ByVal intStartIndex As Integer) As Integer
            ' The whole source list is first converted into a fresh V3.0 collection, so only
            ' destList and intStartIndex reach the V5.3 move step.
            Return DataConvertV74.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.Address.CAbbr, ByRef dest As DataObjectV53.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr
            Return DataConvertV74.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function

    End Class
End Namespace
