' Converts V3.0 track-info data to V3.4 by chaining the V30toV40 converter into the V40toV34
' converter. This covers size and type counters, settings, single items and collections. Item
' methods pass Nothing to the first stage, and collection methods use CreateCollection there. The
' caller's dest or destList therefore reaches only the second stage. Results are the DataObjectV34
' UserAuth types imported above.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth

Namespace V30toV34.UserAuth
    ''' <summary>
    ''' V3.0 data reaches V3.4 through V4.0: the V30toV40 step, then this part's V40toV34 step.
    ''' </summary>
    Public Class CTrack

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            ' dest, ByRef, is given to the V40toV34 ConvertSizeCounter alone.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
            ' The V3.4 collection returned is the second stage's result.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list is converted to V4.0 before the move, so intStartIndex and
            ' destList apply only to the second stage, whose Integer result is returned.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
            ' dest is ByVal on this wrapper, so the caller's variable is never replaced; use the
            ' returned CTrackInfo.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting
            ' Track settings go through the same two steps, with dest reaching only the second.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            ' Type counters follow the same pattern as ConvertSizeCounter.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function
    End Class
End Namespace
