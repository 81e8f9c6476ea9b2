' Converts abbreviated address entries from V20 to V53 by chaining the V20toV23, V23toV30 and
' V30toV53 converters. CreateCollection nests all three collection conversions in one expression.
' MoveCollection and ConvertItem stop at a V30 intermediate and pass it, with the caller's
' destination, to the V30toV53 step.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV53.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) _
        As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
            ' The nested calls run innermost first: V20toV23, then V23toV30, then V30toV53.
            Return DataConvertV67.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection( _
                DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, _
        ByVal intStartIndex As Integer) As Integer

            Dim V30Data As DataObjectV30.Device.Address.CAbbrCollection
            ' The whole source is converted to a V30 collection before destList is involved.
            V30Data = DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
            ' The Integer returned is the V30toV53 MoveCollection result for writing into destList
            ' from intStartIndex.
            Return DataConvertV67.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(V30Data, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) _
        As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

            Dim V30Data As DataObjectV30.Device.Address.CAbbr
            ' Nothing is the destination at both intermediate hops, so only the final step gets
            ' dest.
            V30Data = DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing)
            Return DataConvertV67.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem(V30Data, dest)


        End Function
    End Class

End Namespace
