' Converts v3.2 address abbreviation data down to v2.0 through three fixed stages. The first two
' stages, v3.2 to v3.0 and v3.0 to v2.3, use this project's V32toV30 and V30toV23 converters; the
' last, v2.3 to v2.0, uses the v2 DataConvertV23 converter. Each stage's output is the next
' stage's input, so the order cannot change and no stage can be skipped. Nothing is stored between
' calls, and the v3.0 and v2.3 objects exist only during one call.
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address

Namespace V32toV20.Address

    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
            Dim convList As v2.DataObjectV23.Device.Address.CAbbrCollection
            ' The inner call runs first and turns the v3.2 list into a v3.0 list. The outer call
            ' then turns that into the v2.3 list.
            convList = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30.Address.CAbbr.CreateCollection(sourceList))
            ' The last stage builds the v2.0 collection from the v2.3 intermediate, which is not
            ' kept afterwards.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(convList)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection,
                                                  ByRef destList As v2.DataObject.Device.Address.CAbbrCollection,
                                                  ByVal intStartIndex As Integer) As Integer
            ' The whole source is converted to a v2.3 collection before anything is moved, so
            ' destList is touched only by the final stage.
            Dim convList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30.Address.CAbbr.CreateCollection(sourceList))
            ' destList stays ByRef on the way through, and the index returned by the final stage
            ' is passed back unchanged.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(convList, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr, ByRef dest As v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
            ' The intermediates start as Nothing and are reassigned from each stage's return
            ' value, so the object carried forward is always the one a stage returns.
            Dim convV30 As v3.DataObjectV30.Device.Address.CAbbr = Nothing
            convV30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30.Address.CAbbr.ConvertItem(source, convV30)
            Dim convV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = Nothing
            convV23 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(convV30, convV23)
            ' dest goes to the final stage as received, with no Nothing check in this method.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(convV23, dest)
        End Function


    End Class

End Namespace
