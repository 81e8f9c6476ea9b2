' Converts v2 abbreviation data to v3.0 in two stages. The v2.0 to v2.3 converter first builds an
' intermediate v2.3 object or collection. The V23toV30 converter then turns that into the v3.0
' form. The caller's destination is passed only to the second stage.
Option Strict Off
Option Explicit On

Namespace V20toV30.Address
Public Class CAbbr
    ''' <summary>
    ''' The intermediate v2.3 collection is built fresh each time and is discarded after the second
    ''' stage returns.
    ''' </summary>
    Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim v23Coll As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
        v23Coll = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(v23Coll)
    End Function

    ''' <summary>
    ''' The whole source is first converted into a new v2.3 collection. Then destList and
    ''' intStartIndex are handed to the second stage, whose Integer result is returned unchanged.
    ''' </summary>
    Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                   ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
        destV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(destV23, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' The first stage gets Nothing as its destination, so it produces a new v2.3 item, and dest
    ''' reaches only the second stage.
    ''' </summary>
    Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
        Dim v23down As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
        v23down = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(v23down, dest)
    End Function

End Class
End Namespace
