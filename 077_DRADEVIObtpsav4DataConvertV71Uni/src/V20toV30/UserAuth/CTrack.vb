' Converts v2 track data to v30 form: whole collections, single track items, and the track setting
' and counter parameters. Each method passes its input through the v2-to-v23 converter and then
' the v23-to-v30 converter. The intermediate v23 value exists only as the argument between those
' two calls and is not stored. No state is shared, so the methods can be called in any order.
Option Strict Off
Option Explicit On

Namespace V20toV30.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Only the source list goes in, so the v30 collection returned is whatever the v23-to-v30
    ''' CreateCollection produces; no existing destination is involved.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        ''クラス変換
        Return DataConvertV71.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
    End Function

    ''' <summary>
    ''' The first step calls the v2-to-v23 CreateCollection, not a move, to build an intermediate
    ''' v23 collection. The v23-to-v30 MoveCollection then puts its items into destList starting at
    ''' intStartIndex, and its Integer result is passed back as is.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ''クラス変換
        '' v23 -> v30
        Return DataConvertV71.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Nothing is cast to the v23 track-info type so that the argument has a definite type for
    ''' overload resolution. Unlike the parameter converters below, dest is taken ByVal here.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
        ''クラス変換
        Return DataConvertV71.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, CType(Nothing, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo)), dest)
    End Function

    ''' <summary>
    ''' Same two-step chain for the track setting parameter; here a bare Nothing is passed to the
    ''' first step.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        ''クラス変換
        Return DataConvertV71.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' Both steps use the CTrack converters, so this stays separate from CUser.ConvertTypeCounter
    ''' even though the parameter types are the same.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        ''クラス変換
        Return DataConvertV71.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' Like ConvertTypeCounter, both steps go through the CTrack converters rather than the CUser
    ''' ones.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        ''クラス変換
        Return DataConvertV71.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
    End Function

End Class
End Namespace
