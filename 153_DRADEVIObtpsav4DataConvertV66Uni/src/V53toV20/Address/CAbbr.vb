' Converts V53 abbreviated address entries to the V20 model by passing them through three stage
' converters in turn: V53 to V30, V30 to V23, then V23 to V20. No field handling happens here.
' Collections and single items take the same path.
Namespace V53toV20.Address
Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) _
    As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection( _
        DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection( _
        DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)))
    End Function

    ''' <summary>
    ''' The whole source is first converted to a V23 collection. The V23-to-V20 stage then moves
    ''' entries into destList from intStartIndex, and its count is returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, _
            ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
            ByVal intStartIndex As Integer) _
    As Integer
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection( _
        DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection( _
        DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
    End Function


    Public Shared Function ConvertItem( _
          ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr, _
          ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr

        ' The intermediate stages get Nothing and so build fresh objects; only the final stage
        ' receives the caller's dest.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem( _
                DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem( _
                DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing), _
                dest)

    End Function

End Class
End Namespace
