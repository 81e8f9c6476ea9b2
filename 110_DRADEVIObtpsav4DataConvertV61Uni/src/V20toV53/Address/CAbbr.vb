' Converts address-book abbreviation entries from the v2 model to the V53 model through three
' chained converters: V20toV23, V23toV30, then V30toV53. Whole collections, moves into an existing
' V53 collection and single entries each have a method. All three methods build the v2.3 and v3.0
' intermediates internally and keep no state between calls.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObject.Device.Address


Namespace V20toV53.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList _
                                                           As v2.DataObject.Device.Address.CAbbrCollection) _
                                                As v4.DataObjectV53.Device.Address.CAbbrCollection
            Return v4.DataConvertV61.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
        End Function
        Public Shared Function MoveCollection(ByVal sourceList _
                                                           As v2.DataObject.Device.Address.CAbbrCollection, _
                                                           ByRef destList As v4.DataObjectV53.Device.Address.CAbbrCollection, _
                                                           ByVal intStartIndex As Integer) _
                                                As Integer

            ' The v3.0 collection is complete before the V30toV53 move begins.
            Dim s3Col As v3.DataObjectV30.Device.Address.CAbbrCollection = _
                            v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                                         v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))

            ' destList is ByRef, and the Integer comes from the final stage's move starting at
            ' intStartIndex.
            Return v4.DataConvertV61.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(s3Col, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.Address.CAbbr, _
                                           ByRef dest As v4.DataObjectV53.Device.Address.CAbbr) As v4.DataObjectV53.Device.Address.CAbbr
            ' s3Dest is Nothing and the first stage also gets Nothing, so only dest, passed ByRef,
            ' is a caller-owned target.
            Dim s3Dest As v3.DataObjectV30.Device.Address.CAbbr = Nothing
            Return v4.DataConvertV61.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem( _
            v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
            v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), s3Dest), dest)
        End Function
    End Class

End Namespace
