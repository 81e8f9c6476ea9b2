' Exposes V40-to-V32 conversions for track data as stateless shared functions, covering
' collections, single items, track settings, type counters and size counters. Each function passes
' its arguments unchanged to the same-named function of the UnityToUnity CTrack class and returns
' that result. Mapping rules, call order and null handling are therefore all decided there.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Namespace V40toV32.UserAuth
    ''' <summary>
    ''' This class has the same name as the class it forwards to, so every call below spells out the
    ''' full namespace; an unqualified CTrack call would bind back to this class and recurse.
    ''' </summary>
    Public Class CTrack


        Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection

            Return v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.CreateCollection(sourceList)

        End Function


        ''' <summary>
        ''' destList is ByRef and is passed on ByRef, so the callee may rebind the caller's
        ''' collection variable; intStartIndex and the Integer result pass through untouched.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, ByRef destList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Return v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

        End Function


        ''' <summary>
        ''' Unlike the other destinations, dest is ByVal, so the callee cannot rebind the caller's
        ''' variable; rely on the returned item.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As v3.DataObjectV32.Device.UserAuth.CTrackInfo) As v3.DataObjectV32.Device.UserAuth.CTrackInfo

            Return v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.ConvertItem(source, dest)

        End Function


        ''' <summary>
        ''' The V32 setting is forwarded ByRef, as are both counters below, so the caller's variable
        ''' may refer to a different object after the call.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal objV40TrackSetting As CTrackSetting, ByRef objV32TrackSetting As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting

            Return v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.ConvertTrackSetting(objV40TrackSetting, objV32TrackSetting)

        End Function


        Public Shared Function ConvertTypeCounter(ByVal objV40TrackTypeCounter As CTypeCounter, ByRef objV32TrackTypeCounter As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

            Return v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.ConvertTypeCounter(objV40TrackTypeCounter, objV32TrackTypeCounter)

        End Function


        Public Shared Function ConvertSizeCounter(ByVal objV40TrackSizeCounter As CSizeCounter, ByRef objV32TrackSizeCounter As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

            Return v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.ConvertSizeCounter(objV40TrackSizeCounter, objV32TrackSizeCounter)

        End Function


    End Class
End Namespace
