' Converts V23 account track data to V4.01 in three steps, covering track collections, single
' tracks, their settings and their type and size counters. Unlike the other V23 converters here,
' which go straight from V23 to V4.0, these pass through V3.0 objects first. Each item method
' makes a fresh V3.0 object and a fresh V4.0 object as intermediates. The caller's destination
' reaches only the final V40toV401 step.
Imports Src = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports Own = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V40toV401
Imports ToV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports ToV30Obj = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40
Imports ToV40Obj = DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V23toV401.UserAuth
    ''' <summary>V23 account tracks to V4.01 through V23toV30, V30toV40, then V40toV401.</summary>
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As Src.UserAuth.CTrackInfoCollection) As V401.UserAuth.CTrackInfoCollection
            ' The source list is fully converted to V3.0, then to V4.0, before the V4.01 step
            ' builds the result.
            Return Own.UserAuth.CTrack.CreateCollection(ToV40.UserAuth.CTrack.CreateCollection(ToV30.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As Src.UserAuth.CTrackInfoCollection, ByRef destList As V401.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Both intermediate collections are built in full before anything is written into
            ' destList from intStartIndex. The Integer returned comes from the V40toV401
            ' MoveCollection unchanged.
            Return Own.UserAuth.CTrack.MoveCollection(ToV40.UserAuth.CTrack.CreateCollection(ToV30.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As Src.UserAuth.CTrackInfo, ByVal dest As V401.UserAuth.CTrackInfo) As V401.UserAuth.CTrackInfo
            ' Reading inside out: the V3.0 track comes first, then the V4.0 track, then the V4.01
            ' step fills dest. Because dest is ByVal, the caller should use the return value.
            Return Own.UserAuth.CTrack.ConvertItem(ToV40.UserAuth.CTrack.ConvertItem(ToV30.UserAuth.CTrack.ConvertItem(source, New ToV30Obj.UserAuth.CTrackInfo), New ToV40Obj.UserAuth.CTrackInfo), dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As Src.UserAuth.Parameter.CTrackSetting, ByRef dest As V401.UserAuth.Parameter.CTrackSetting) As V401.UserAuth.Parameter.CTrackSetting
            ' The track setting runs through the same three steps, with its own new V3.0 and V4.0
            ' setting objects.
            Return Own.UserAuth.CTrack.ConvertTrackSetting(ToV40.UserAuth.CTrack.ConvertTrackSetting(ToV30.UserAuth.CTrack.ConvertTrackSetting(source, New ToV30Obj.UserAuth.Parameter.CTrackSetting), New ToV40Obj.UserAuth.Parameter.CTrackSetting), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As Src.UserAuth.Parameter.CTypeCounter, ByRef dest As V401.UserAuth.Parameter.CTypeCounter) As V401.UserAuth.Parameter.CTypeCounter
            ' Type and size counters convert on their own, with two new intermediates on every
            ' call.
            Return Own.UserAuth.CTrack.ConvertTypeCounter(ToV40.UserAuth.CTrack.ConvertTypeCounter(ToV30.UserAuth.CTrack.ConvertTypeCounter(source, New ToV30Obj.UserAuth.Parameter.CTypeCounter), New ToV40Obj.UserAuth.Parameter.CTypeCounter), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As Src.UserAuth.Parameter.CSizeCounter, ByRef dest As V401.UserAuth.Parameter.CSizeCounter) As V401.UserAuth.Parameter.CSizeCounter
            Return Own.UserAuth.CTrack.ConvertSizeCounter(ToV40.UserAuth.CTrack.ConvertSizeCounter(ToV30.UserAuth.CTrack.ConvertSizeCounter(source, New ToV30Obj.UserAuth.Parameter.CSizeCounter), New ToV40Obj.UserAuth.Parameter.CSizeCounter), dest)
        End Function

    End Class
End Namespace
