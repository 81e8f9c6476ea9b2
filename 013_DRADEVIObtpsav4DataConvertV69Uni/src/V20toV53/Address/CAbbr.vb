' Converts v2 address CAbbr data to the V53 model by chaining the V20toV23, V23toV30 and V30toV53
' converters. Collection methods convert the entire source list to V30 before the final stage
' either creates a new V53 collection or moves the items into the caller's destList from
' intStartIndex. ConvertItem nests the three item converters and gives the two inner ones Nothing
' as their destination.
Namespace V20toV53.Address

    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
            ' The three calls nest inside out, so V20toV23 runs first and V30toV53 last. The
            ' result passes through the local only to be returned.
            destList = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
            Return destList
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim v30List As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            ' Only this V30 collection reaches the final stage, so every source item is converted
            ' up to V30 before any item is moved.
            v30List = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
            ' The final stage writes into the caller's destList from intStartIndex, and its
            ' Integer result is returned unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(v30List, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

            ' Only the outermost V30toV53 call receives the caller's dest; the inner two get
            ' Nothing.
            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)

        End Function

    End Class

End Namespace
