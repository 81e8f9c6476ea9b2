
' Relays V30-to-V23 conversions of track data to the v3 UnityToUnity.V30toV23.UserAuth.CTrack.
' This covers whole track info collections, single track info items, and the track setting, type
' counter and size counter parameters. Each shared function forwards its arguments as received and
' returns the v3 result. The class keeps no state, so the calls need no particular order.
Namespace V30toV23.UserAuth
    ''' <summary>
    ''' Forwards to the v3 DataConvertV30 class of the same name.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Builds a V23 collection from sourceList, and the result comes only through the return
        ''' value.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is ByRef and is passed on ByRef, so a collection that the v3 method assigns to
        ''' it reaches the caller. The Integer result and the role of intStartIndex are those of the
        ''' v3 method, returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Unlike the other converters here, dest is ByVal, so the call can never replace the
        ''' caller's variable; read the returned CTrackInfo instead.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo) As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Going by their types, objV23TrackSetting is the V30 source and objV20TrackSetting is the
        ''' ByRef V23 destination passed through to the v3 method.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal objV23TrackSetting As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef objV20TrackSetting As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(objV23TrackSetting, objV20TrackSetting)
        End Function

        ''' <summary>
        ''' As in ConvertTrackSetting, the first parameter is the V30 source and the second is the
        ''' ByRef V23 destination.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal objV23TrackTypeCounter As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef objV20TrackTypeCounter As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(objV23TrackTypeCounter, objV20TrackTypeCounter)
        End Function

        ''' <summary>
        ''' Follows the same source-then-ByRef-destination order for the size counter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal objV23TrackSizeCounter As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef objV20TrackSizeCounter As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(objV23TrackSizeCounter, objV20TrackSizeCounter)
        End Function

    End Class
End Namespace
