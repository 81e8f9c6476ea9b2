
' Converts V3.2 track-information records, collections of them, and the track setting and type and
' size counters inside them to V3.1 types. Every method is a single call to the matching shared
' method in the V3.2 converter, with the arguments in the same order. The class therefore keeps no
' state and adds no checks, and nulls, empty lists and errors behave as the target makes them
' behave.
Namespace V32toV31.UserAuth
    ''' <summary>
    ''' Forwards to the v3 DataConvertV32 class of the same name.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Returns the V3.1 collection produced by the target; the caller supplies no destination.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList and intStartIndex pass through untouched. Because destList is ByRef, a
        ''' collection the target creates or replaces there reaches the caller, and the target's
        ''' Integer is handed back as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByRef destList As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Unlike the other methods here, dest is ByVal. The target can change the object dest
        ''' refers to, but if it assigns a different object to its parameter, the caller's variable
        ''' keeps the old reference, so rely on the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo, ByVal dest As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' ConvertTrackSetting and the two counter methods below forward their V3.1 argument ByRef,
        ''' so a replacement object reaches the caller.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal objV32TrackSetting As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, ByRef objV31TrackSetting As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CTrack.ConvertTrackSetting(objV32TrackSetting, objV31TrackSetting)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal objV32TrackTypeCounter As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef objV31TrackTypeCounter As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CTrack.ConvertTypeCounter(objV32TrackTypeCounter, objV31TrackTypeCounter)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal objV32TrackSizeCounter As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef objV31TrackSizeCounter As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CTrack.ConvertSizeCounter(objV32TrackSizeCounter, objV31TrackSizeCounter)
        End Function

    End Class
End Namespace
