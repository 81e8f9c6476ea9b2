' Converts address abbreviation data from V30 down to the V20 object model in two steps. The
' V30toV23 converter from this assembly produces a V23 object, and the V2 library's V23toV20
' converter turns it into V20. The methods keep no shared state.
Namespace V30toV20.Address
Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
        Dim S23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(S23)
    End Function

    ''' <summary>
    ''' The temporary V23 collection is built in full first. The V23toV20 stage then places items
    ''' into destList from intStartIndex, and its Integer result is returned as-is.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim S23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(S23, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
        Dim S3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = source
        ' The V23 intermediate is created with Nothing as destination. The caller's ByRef dest is
        ' forwarded only to the final V23toV20 call.
        Dim S23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(S3, Nothing)
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(S23, dest)
    End Function

End Class
End Namespace
