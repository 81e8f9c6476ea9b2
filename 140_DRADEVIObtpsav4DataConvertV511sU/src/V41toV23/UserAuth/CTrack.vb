' Converts V41 track information into the DataObjectV23 user-auth types at several levels: whole
' collections, a single entry, the track setting, and the type and size counters. Every call is
' forwarded unchanged to UnityToUnity.V41toV23.UserAuth.CTrack, and its result is returned. The
' class holds no state between calls.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Namespace V41toV23.UserAuth

    ''' <summary>
    ''' クラス名:CTrack
    ''' 内容:CTrack変換クラス 
    ''' 備考:【V68040】
    ''' </summary>
    Public Class CTrack
        Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
            ' The target is qualified from DRADEVIO down because a shorter
            ' V41toV23.UserAuth.CTrack would resolve to this class and recurse.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The start index and the Integer result pass through untouched, and this wrapper does
            ' no bounds check.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
            ' dest is ByVal, so the caller's variable is never reassigned here, and the converted
            ' entry comes back only as the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        Shared Function ConvertTrackSetting(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting
            ' Unlike ConvertItem, dest is ByRef here, as it is in the two counter methods below.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        Shared Function ConvertTypeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            ' The counter parameters are DataObjectV41 types on the way in and the imported V23
            ' Parameter types on the way out.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        Shared Function ConvertSizeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function
    End Class
End Namespace
