' Converts V20 address abbreviation entries and collections to V511s by chaining existing step
' converters: V20 to V23, then V23 to V30, then V30 to V511s. Each step's output feeds the next
' one, and only the final step touches the caller's destination.
Namespace V20toV511s.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As V4.DataObjectV511s.Device.Address.CAbbrCollection

            ' The V23 collection is built first and converted straight into a full V30 collection,
            ' which the V30-to-V511s step then maps.
            Dim list1 As v3.DataObjectV30.Device.Address.CAbbrCollection = _
            v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
            v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))

            Dim list2 As V4.DataObjectV511s.Device.Address.CAbbrCollection = _
            V4.DataConvertV511s.UnityToUnity.V30toV511s.Address.CAbbr.CreateCollection(list1)

            Return list2

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As V4.DataObjectV511s.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim list1 As v3.DataObjectV30.Device.Address.CAbbrCollection = _
            v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
            v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))

            ' Only the final V30-to-V511s step receives the caller's destList and intStartIndex,
            ' and that step's integer is returned.
            Return V4.DataConvertV511s.UnityToUnity.V30toV511s.Address.CAbbr.MoveCollection(list1, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, _
        ByRef dest As V4.DataObjectV511s.Device.Address.CAbbr) _
        As V4.DataObjectV511s.Device.Address.CAbbr

            Dim obj0 As v2.DataObjectV23.Device.Address.CAbbr = Nothing
            Dim obj1Dest As v3.DataObjectV30.Device.Address.CAbbr = Nothing
            ' Both intermediate steps get Nothing as their destination, so the V23 and V30 objects
            ' used here are the ones those converters return.
            Dim obj1 As v3.DataObjectV30.Device.Address.CAbbr = _
            v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
            v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, obj0), obj1Dest)

            Return V4.DataConvertV511s.UnityToUnity.V30toV511s.Address.CAbbr.ConvertItem(obj1, dest)

        End Function

    End Class
End Namespace
