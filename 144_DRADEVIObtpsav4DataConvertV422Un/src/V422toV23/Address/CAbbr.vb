' Converts V4.22 address CAbbr objects and collections to the V2.3 model in two stages: the v4
' DataConvertV422 V4.22→V3.0 converter, then the V3.0→V2.3 converter from the v3 DataConvertV30
' namespace. The V3.0 object in between is a local, and only the second stage receives the
' caller's dest or destList.
Namespace V422toV23.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            Dim objv30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            objv30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.Address.CAbbr.CreateCollection(sourceList)
            CreateCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(objv30)
        End Function

        ''' <summary>
        ''' A full V3.0 collection is built first; items are placed into destList from intStartIndex
        ''' only at the V3.0→V2.3 step, whose Integer result is returned as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim objv30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            objv30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.Address.CAbbr.CreateCollection(sourceList)
            MoveCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(objv30, destList, intStartIndex)
        End Function
        Public Shared Function ConvertItem(ByVal [source] As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            Dim objv30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            ' Left as Nothing so the first stage has no existing V3.0 object to fill; its return
            ' value is what the second stage converts into dest.
            Dim objv302 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing
            objv30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.Address.CAbbr.ConvertItem([source], objv302)
            ConvertItem = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(objv30, dest)
        End Function
    End Class
End Namespace
