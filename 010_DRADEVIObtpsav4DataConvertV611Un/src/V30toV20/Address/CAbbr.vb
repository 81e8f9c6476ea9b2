' Converts V30 address abbreviation data down to V20 by passing through V23. The V30toV23
' converter produces an intermediate V23 object. The V23toV20 converter then turns it into the V20
' result or writes it into the caller's destination. Each method is one nested call with no state
' of its own.
Namespace V30toV20.Address
    Public Class CAbbr
        ''' <summary>
        ''' Both steps build new collections, so sourceList is read but no caller-held collection is
        ''' written.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' The entire sourceList is converted into a new V23 collection before any item reaches
        ''' destList. The V23toV20 converter does the placement from intStartIndex and supplies the
        ''' returned count.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Nothing is passed as the V23 destination. dest is ByRef, so the V23toV20 step can
        ''' replace the caller's object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function
    End Class
End Namespace
