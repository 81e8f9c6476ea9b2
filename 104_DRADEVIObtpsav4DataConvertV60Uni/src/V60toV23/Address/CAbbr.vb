' Converts CAbbr address entries from V60 to V23 by chaining two converters, first V60 to V30 and
' then V30 to V23. No field is mapped here.
Option Explicit On
Option Strict On

Namespace V60toV23.Address

    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V60toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list is first turned into a new V30 collection and then moved into
            ' destList from intStartIndex. The returned count comes from the V30 to V23 step.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V60toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            ' A new V30 item is built on each call. dest is passed on by reference, so whatever
            ' the second step does with it reaches the caller.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V60toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function

    End Class

End Namespace
