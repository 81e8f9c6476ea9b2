' Converts V3.4 user-authentication tracking data to V3.4.5 by passing each object through
' V34toV40, V40toV53 and V53toV345 in that order. Collection methods convert whole lists step by
' step. Item and parameter methods give each inner step a fresh V4.0 or V5.3 destination and give
' the caller's dest only to the last step. The counter converters run through the CTrack classes
' at every step.
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40
Imports ToV53 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV53
Imports ToV345 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V53toV345
Imports ToV40Obj = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports ToV53Obj = DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V34toV345.UserAuth
    ''' <summary>V34 to V3.4.5: Track through V34toV40, V40toV53, V53toV345.</summary>
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As Src.UserAuth.CTrackInfoCollection) As Dst.UserAuth.CTrackInfoCollection
            ' Each of the three steps returns a complete collection, which becomes the input of
            ' the next step.
            Return ToV345.UserAuth.CTrack.CreateCollection(ToV53.UserAuth.CTrack.CreateCollection(ToV40.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As Src.UserAuth.CTrackInfoCollection, ByRef destList As Dst.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The first two steps build intermediate collections, and only V53toV345 moves items
            ' into destList starting at intStartIndex. Whatever that call returns is passed back
            ' unchanged.
            Return ToV345.UserAuth.CTrack.MoveCollection(ToV53.UserAuth.CTrack.CreateCollection(ToV40.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal, so if the last step replaces it the new object reaches the caller only
        ''' through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Src.UserAuth.CTrackInfo, ByVal dest As Dst.UserAuth.CTrackInfo) As Dst.UserAuth.CTrackInfo
            Return ToV345.UserAuth.CTrack.ConvertItem(ToV53.UserAuth.CTrack.ConvertItem(ToV40.UserAuth.CTrack.ConvertItem(source, New ToV40Obj.UserAuth.CTrackInfo), New ToV53Obj.UserAuth.CTrackInfo), dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As Src.UserAuth.Parameter.CTrackSetting, ByRef dest As Dst.UserAuth.Parameter.CTrackSetting) As Dst.UserAuth.Parameter.CTrackSetting
            ' The fresh V4.0 and V5.3 CTrackSetting objects are filled by the inner steps. The
            ' caller's dest is given only to V53toV345.
            Return ToV345.UserAuth.CTrack.ConvertTrackSetting(ToV53.UserAuth.CTrack.ConvertTrackSetting(ToV40.UserAuth.CTrack.ConvertTrackSetting(source, New ToV40Obj.UserAuth.Parameter.CTrackSetting), New ToV53Obj.UserAuth.Parameter.CTrackSetting), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As Src.UserAuth.Parameter.CTypeCounter, ByRef dest As Dst.UserAuth.Parameter.CTypeCounter) As Dst.UserAuth.Parameter.CTypeCounter
            ' The type counter is converted through CTrack's own converters at each step, and not
            ' through those of CUser.
            Return ToV345.UserAuth.CTrack.ConvertTypeCounter(ToV53.UserAuth.CTrack.ConvertTypeCounter(ToV40.UserAuth.CTrack.ConvertTypeCounter(source, New ToV40Obj.UserAuth.Parameter.CTypeCounter), New ToV53Obj.UserAuth.Parameter.CTypeCounter), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As Src.UserAuth.Parameter.CSizeCounter, ByRef dest As Dst.UserAuth.Parameter.CSizeCounter) As Dst.UserAuth.Parameter.CSizeCounter
            ' Same three-step chain as the type counter, with a fresh intermediate CSizeCounter at
            ' each inner step.
            Return ToV345.UserAuth.CTrack.ConvertSizeCounter(ToV53.UserAuth.CTrack.ConvertSizeCounter(ToV40.UserAuth.CTrack.ConvertSizeCounter(source, New ToV40Obj.UserAuth.Parameter.CSizeCounter), New ToV53Obj.UserAuth.Parameter.CSizeCounter), dest)
        End Function

    End Class
End Namespace
