' Converts v2 address abbreviation entries and collections to V401 data objects by chaining three
' converters: v2 to V23, V23 to V30, then V30 to V401. Each stage consumes exactly the type the
' previous one returns, so the order is fixed. Only the final stage receives the caller's dest or
' destList; the earlier stages are given Nothing or no destination.
Namespace V20toV401.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection
            Dim v40AbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection = Nothing
            Dim v30AbbrCollection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = Nothing
            Dim v23AbbrCollection As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = Nothing
            v23AbbrCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            v30AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(v23AbbrCollection)
            v40AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV401.Address.CAbbr.CreateCollection(v30AbbrCollection)
            Return v40AbbrCollection
        End Function

        ''' <summary>
        ''' The whole source collection is converted to V30 before the move, so the V30-to-V401
        ''' MoveCollection alone interprets intStartIndex and produces the returned Integer.
        ''' destList is ByRef, so that stage can replace the caller's reference.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim v30Collection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV401.Address.CAbbr.MoveCollection(v30Collection, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByRef and goes straight to the last stage, so any reference that stage assigns
        ''' reaches the caller as well as being returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr = Nothing
            Dim v30CAbbr As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing
            Dim v23CAbbr As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = Nothing
            v23CAbbr = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing)
            v30CAbbr = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(v23CAbbr, Nothing)
            result = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV401.Address.CAbbr.ConvertItem(v30CAbbr, dest)
            Return result
        End Function

    End Class
End Namespace
