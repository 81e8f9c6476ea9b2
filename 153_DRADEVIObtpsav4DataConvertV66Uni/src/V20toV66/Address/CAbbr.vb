' Converts V20 address abbreviation entries and collections to V66 by passing them through the
' V20-to-V23, V23-to-V30 and V30-to-V66 converters in that order. Each method returns what the
' final hop returns, and the caller's destination is given to that hop alone.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address
Namespace V20toV66.Address
Public Class CAbbr
    Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV66.Address.CAbbr.CreateCollection( _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
    End Function

    Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer
        ' The first two hops use CreateCollection to build a V30 list. Only the final hop moves it
        ' into destList starting at intStartIndex, and its Integer result is returned as is.
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV66.Address.CAbbr.MoveCollection( _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), _
            destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr
        ' The intermediate hops get Nothing as their destination, so dest is untouched until the
        ' V30-to-V66 step.
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV66.Address.CAbbr.ConvertItem( _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
    End Function
End Class
End Namespace
