' Converts address abbreviation data from the v2.3 object model to the v3.4 model without any
' mapping of its own. Each method first builds the v3.0 form with the V23toV30 converter, then
' passes that intermediate to the matching V30toV34 method and returns its result unchanged. No
' state is kept between calls.
Namespace V23toV34.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV34.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Only the source list is converted to v3.0 here. destList and intStartIndex go
            ' straight to the V30toV34 MoveCollection, and its integer result is returned as is.
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV34.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV34.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function
    End Class
End Namespace
