' Converts user tracking data from v2 to V322: collections, single entries, track settings, and
' type and size counters. Each function runs the V20toV23, V23toV40 and V40toV322 steps in order,
' feeding each result into the next. The caller's destination goes only to the final step.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth

Namespace V20toV322.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Builds a fresh V322 collection; no destination is involved at any stage.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
        Return UnityToUnity.V40toV322.UserAuth.CTrack.CreateCollection(UnityToUnity.V23toV40.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
    End Function

    ''' <summary>
    ''' Only the first two steps use CreateCollection. The V40 collection is then handed to the
    ''' V40toV322 MoveCollection, which works on destList from intStartIndex, and its Integer result
    ''' is returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Return UnityToUnity.V40toV322.UserAuth.CTrack.MoveCollection(UnityToUnity.V23toV40.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByVal here, unlike the other item converters in this class, so if the final step
    ''' substitutes another object, the caller sees it only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV322.Device.UserAuth.CTrackInfo) As DataObjectV322.Device.UserAuth.CTrackInfo
        Return UnityToUnity.V40toV322.UserAuth.CTrack.ConvertItem(UnityToUnity.V23toV40.UserAuth.CTrack.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting
        Return UnityToUnity.V40toV322.UserAuth.CTrack.ConvertTrackSetting(UnityToUnity.V23toV40.UserAuth.CTrack.ConvertTrackSetting(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' Type and size counters follow the same three-step chain, with their own converter at every
    ''' stage.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
        Return UnityToUnity.V40toV322.UserAuth.CTrack.ConvertTypeCounter(UnityToUnity.V23toV40.UserAuth.CTrack.ConvertTypeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
        Return UnityToUnity.V40toV322.UserAuth.CTrack.ConvertSizeCounter(UnityToUnity.V23toV40.UserAuth.CTrack.ConvertSizeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function
End Class
End Namespace
