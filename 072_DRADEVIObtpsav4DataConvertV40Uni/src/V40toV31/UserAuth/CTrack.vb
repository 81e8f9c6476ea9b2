' Converts V40 track data to V31: a collection, one entry, track settings, and type and size
' counters. Each method runs this component's V40toV32 CTrack on the input, hands the resulting
' V32 object to the matching v3 V32toV31 CTrack method, and returns what that method gives. The
' class keeps no state, so the methods can be called in any order.
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V40toV31.UserAuth
    ''' <summary>
    ''' V4.0 data reaches V3.1 through V3.2: this part's V40toV32 step, then the v3 DataConvertV32 V32toV31 step.
    ''' </summary>
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection) As DataObjectV31.Device.UserAuth.CTrackInfoCollection
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' This does not use a V32 MoveCollection. The whole source first becomes a V32 collection
        ''' through CreateCollection. The V31 MoveCollection then decides which slots of destList
        ''' from intStartIndex on are filled, and its count is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV31.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is taken ByVal here, so if the V31 step replaces it, the caller's variable still
        ''' holds the old reference. Use the return value instead.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV31.Device.UserAuth.CTrackInfo) As DataObjectV31.Device.UserAuth.CTrackInfo
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' The V32 step gets Nothing as its destination. The caller's V31 object is passed on by
        ''' reference, so any replacement the V31 step makes by reference reaches the caller.
        ''' </summary>
        Public Shared Overloads Function ConvertTrackSetting(ByVal objV40TrackSetting As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, ByRef objV31TrackSetting As DataObjectV31.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV31.Device.UserAuth.Parameter.CTrackSetting
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.ConvertTrackSetting(objV40TrackSetting, Nothing), objV31TrackSetting)
        End Function

        Public Shared Overloads Function ConvertTypeCounter(ByVal objV40TrackTypeCounter As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef objV31TrackTypeCounter As DataObjectV31.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV31.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.ConvertTypeCounter(objV40TrackTypeCounter, Nothing), objV31TrackTypeCounter)
        End Function

        Public Shared Overloads Function ConvertSizeCounter(ByVal objV40TrackSizeCounter As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef objV31TrackSizeCounter As DataObjectV31.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV31.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.ConvertSizeCounter(objV40TrackSizeCounter, Nothing), objV31TrackSizeCounter)
        End Function
    End Class
End Namespace
