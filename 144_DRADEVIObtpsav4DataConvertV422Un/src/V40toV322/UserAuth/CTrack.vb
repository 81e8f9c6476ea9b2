
' Converts V40 track data to the V322 model by handing each call to the member of the same name in
' DataConvertV322's V40toV322 CTrack and returning its result unchanged. A caller can convert a
' whole collection, convert into a collection it already holds from a start index, or map single
' items and their setting and counter parts. The class keeps no state.
Namespace V40toV322.UserAuth
    ''' <summary>
    ''' Forwards to the v4 DataConvertV322 class of the same name.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Builds the destination collection from the source list in one call. Use MoveCollection
        ''' to target a collection the caller already holds.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection) As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is passed ByRef straight through. intStartIndex and the Integer result pass
        ''' through without change.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByRef destList As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Unlike the members below, dest is ByVal. The target may fill the object passed, but a
        ''' new object it creates comes back only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo, ByVal dest As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo) As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Converts only the track setting part. dest is ByRef, so use the variable or the result
        ''' after the call.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal objV40TrackSetting As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, ByRef objV322TrackSetting As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertTrackSetting(objV40TrackSetting, objV322TrackSetting)
        End Function

        ''' <summary>
        ''' Type and size counters are converted apart from the setting. Each takes its V40 counter
        ''' and a ByRef V322 counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal objV40TrackTypeCounter As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef objV322TrackTypeCounter As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertTypeCounter(objV40TrackTypeCounter, objV322TrackTypeCounter)
        End Function

        ''' <summary>
        ''' Same pass-through as the type counter. The result is the target's V322 size counter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal objV40TrackSizeCounter As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef objV322TrackSizeCounter As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertSizeCounter(objV40TrackSizeCounter, objV322TrackSizeCounter)
        End Function

    End Class
End Namespace
