' Converts print-tracking data from the v2.3 model to the v3.4.5 model by way of the v3.0 model.
' Collections, single track entries, track settings, and type and size counters each go first
' through the V23toV30 CTrack converter and then through the V30toV345 CTrack converter. The first
' step always gets Nothing as its destination, so the caller's destination reaches only the second
' step. No state is shared between calls.
Namespace V23toV345.UserAuth
    Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfoCollection
            ' The v3.0 collection exists only inside this call and is discarded once the v3.4.5
            ' collection has been built from it.
            Dim colList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Dim colListRet As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CTrack.CreateCollection(colList)
            Return colListRet
        End Function
        ''' <summary>
        ''' The whole source is converted to v3.0 before the move. destList, intStartIndex and the
        ''' returned integer are handled entirely by the V30toV345 MoveCollection.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim colList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CTrack.MoveCollection(colList, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' Here dest is passed ByVal, so if the callee replaces the reference, the caller does not
        ''' see it. Callers should use the returned object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo
            Dim itm As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CTrack.ConvertItem(itm, dest)
        End Function
        ''' <summary>
        ''' The counter converters below follow the same two-step order.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTrackSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function
    End Class
End Namespace
