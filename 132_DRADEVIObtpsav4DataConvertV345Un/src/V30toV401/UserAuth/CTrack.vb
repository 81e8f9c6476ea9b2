' Converts V3.0 track records, their collections, track settings, and type and size counters to
' V4.01. Every method runs the V3.0-to-V4.0 converter first and passes its result straight into
' the matching V4.0-to-V4.01 converter. It then returns whatever that second call returns. No
' state is kept between calls.
Imports Src = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40
Imports ToV401 = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V40toV401
Imports ToV40Obj = DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V30toV401.UserAuth
    ''' <summary>V3.0 to V4.01: Track through V30toV40, V40toV401.</summary>
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As Src.UserAuth.CTrackInfoCollection) As Dst.UserAuth.CTrackInfoCollection
            Return ToV401.UserAuth.CTrack.CreateCollection(ToV40.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' The source collection is fully converted to V4.0 first. destList and intStartIndex apply
        ''' only to the second stage.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Src.UserAuth.CTrackInfoCollection, ByRef destList As Dst.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return ToV401.UserAuth.CTrack.MoveCollection(ToV40.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal here, unlike in the sibling methods. If the final stage replaces its dest
        ''' argument, the caller's variable keeps the old reference, so rely on the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Src.UserAuth.CTrackInfo, ByVal dest As Dst.UserAuth.CTrackInfo) As Dst.UserAuth.CTrackInfo
            Return ToV401.UserAuth.CTrack.ConvertItem(ToV40.UserAuth.CTrack.ConvertItem(source, New ToV40Obj.UserAuth.CTrackInfo), dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As Src.UserAuth.Parameter.CTrackSetting, ByRef dest As Dst.UserAuth.Parameter.CTrackSetting) As Dst.UserAuth.Parameter.CTrackSetting
            Return ToV401.UserAuth.CTrack.ConvertTrackSetting(ToV40.UserAuth.CTrack.ConvertTrackSetting(source, New ToV40Obj.UserAuth.Parameter.CTrackSetting), dest)
        End Function

        ''' <summary>
        ''' Type and size counters use the same two-stage chain, with a new V4.0 counter as the
        ''' first stage's target.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As Src.UserAuth.Parameter.CTypeCounter, ByRef dest As Dst.UserAuth.Parameter.CTypeCounter) As Dst.UserAuth.Parameter.CTypeCounter
            Return ToV401.UserAuth.CTrack.ConvertTypeCounter(ToV40.UserAuth.CTrack.ConvertTypeCounter(source, New ToV40Obj.UserAuth.Parameter.CTypeCounter), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As Src.UserAuth.Parameter.CSizeCounter, ByRef dest As Dst.UserAuth.Parameter.CSizeCounter) As Dst.UserAuth.Parameter.CSizeCounter
            Return ToV401.UserAuth.CTrack.ConvertSizeCounter(ToV40.UserAuth.CTrack.ConvertSizeCounter(source, New ToV40Obj.UserAuth.Parameter.CSizeCounter), dest)
        End Function

    End Class
End Namespace
