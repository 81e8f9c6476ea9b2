' Converts V20 account track data to V4.01: track collections, single tracks, their settings and
' their type and size counters. Each method runs the V20toV40 converter into a fresh V4.0 object
' or collection. It then gives that result, along with any destination the caller passed, to the
' V40toV401 converter. The collection methods convert the whole source list before the V4.01 step
' sees any of it.
Imports Src = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports Own = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V40toV401
Imports First = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V20toV40
Imports FirstObj = DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V20toV401.UserAuth
    ''' <summary>V20 account tracks to V4.01 through V20toV40, then V40toV401.</summary>
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As Src.UserAuth.CTrackInfoCollection) As V401.UserAuth.CTrackInfoCollection
            Return Own.UserAuth.CTrack.CreateCollection(First.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As Src.UserAuth.CTrackInfoCollection, ByRef destList As V401.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Unlike CreateCollection, this writes into the caller's destList starting at
            ' intStartIndex through the V40toV401 MoveCollection. The Integer it returns comes
            ' from that call unchanged.
            Return Own.UserAuth.CTrack.MoveCollection(First.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As Src.UserAuth.CTrackInfo, ByVal dest As V401.UserAuth.CTrackInfo) As V401.UserAuth.CTrackInfo
            ' dest is passed ByVal, so the caller should take the converted track from the return
            ' value.
            Return Own.UserAuth.CTrack.ConvertItem(First.UserAuth.CTrack.ConvertItem(source, New FirstObj.UserAuth.CTrackInfo), dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As Src.UserAuth.Parameter.CTrackSetting, ByRef dest As V401.UserAuth.Parameter.CTrackSetting) As V401.UserAuth.Parameter.CTrackSetting
            Return Own.UserAuth.CTrack.ConvertTrackSetting(First.UserAuth.CTrack.ConvertTrackSetting(source, New FirstObj.UserAuth.Parameter.CTrackSetting), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As Src.UserAuth.Parameter.CTypeCounter, ByRef dest As V401.UserAuth.Parameter.CTypeCounter) As V401.UserAuth.Parameter.CTypeCounter
            ' Type and size counters convert on their own, each with a fresh V4.0 intermediate per
            ' call.
            Return Own.UserAuth.CTrack.ConvertTypeCounter(First.UserAuth.CTrack.ConvertTypeCounter(source, New FirstObj.UserAuth.Parameter.CTypeCounter), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As Src.UserAuth.Parameter.CSizeCounter, ByRef dest As V401.UserAuth.Parameter.CSizeCounter) As V401.UserAuth.Parameter.CSizeCounter
            Return Own.UserAuth.CTrack.ConvertSizeCounter(First.UserAuth.CTrack.ConvertSizeCounter(source, New FirstObj.UserAuth.Parameter.CSizeCounter), dest)
        End Function

    End Class
End Namespace
