' Converts V4.01 track information to V20: collections, single entries, track settings, and type
' and size counters. Each method first runs the V401toV40 converter, which writes into a new V4.0
' object or builds a V4.0 collection. It then passes that to the V40toV20 method of the same name
' and returns its result unchanged.
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports Dst = DRADEVIO.bt.psa.v2.DataObject.Device
Imports Own = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40
Imports Last = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV20

Namespace V401toV20.UserAuth
    ''' <summary>V4.01 account tracks to V20 through V4.0.</summary>
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As V401.UserAuth.CTrackInfoCollection) As Dst.UserAuth.CTrackInfoCollection
            Return Last.UserAuth.CTrack.CreateCollection(Own.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As V401.UserAuth.CTrackInfoCollection, ByRef destList As Dst.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The source list is fully converted to V4.0 before the move starts, so if that step
            ' throws, destList is never handed to the second stage. The returned integer comes
            ' straight from the V40toV20 MoveCollection.
            Return Last.UserAuth.CTrack.MoveCollection(Own.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As V401.UserAuth.CTrackInfo, ByVal dest As Dst.UserAuth.CTrackInfo) As Dst.UserAuth.CTrackInfo
            ' Here dest is ByVal, so a replacement object made by the second stage reaches the
            ' caller only through the return value.
            Return Last.UserAuth.CTrack.ConvertItem(Own.UserAuth.CTrack.ConvertItem(source, New V40.UserAuth.CTrackInfo), dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As V401.UserAuth.Parameter.CTrackSetting, ByRef dest As Dst.UserAuth.Parameter.CTrackSetting) As Dst.UserAuth.Parameter.CTrackSetting
            Return Last.UserAuth.CTrack.ConvertTrackSetting(Own.UserAuth.CTrack.ConvertTrackSetting(source, New V40.UserAuth.Parameter.CTrackSetting), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As V401.UserAuth.Parameter.CTypeCounter, ByRef dest As Dst.UserAuth.Parameter.CTypeCounter) As Dst.UserAuth.Parameter.CTypeCounter
            ' Type and size counters each use a separate fresh V4.0 counter object, so a call to
            ' one never writes into the other's intermediate.
            Return Last.UserAuth.CTrack.ConvertTypeCounter(Own.UserAuth.CTrack.ConvertTypeCounter(source, New V40.UserAuth.Parameter.CTypeCounter), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As V401.UserAuth.Parameter.CSizeCounter, ByRef dest As Dst.UserAuth.Parameter.CSizeCounter) As Dst.UserAuth.Parameter.CSizeCounter
            Return Last.UserAuth.CTrack.ConvertSizeCounter(Own.UserAuth.CTrack.ConvertSizeCounter(source, New V40.UserAuth.Parameter.CSizeCounter), dest)
        End Function

    End Class
End Namespace
