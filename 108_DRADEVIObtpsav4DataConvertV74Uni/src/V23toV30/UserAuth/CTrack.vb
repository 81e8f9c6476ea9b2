' Converts usage tracking data from V2.3 to V3.0 objects by forwarding each call, arguments
' unchanged, to the same-named method of DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.
' CreateCollection builds a new V3.0 collection from a V2.3 one, and MoveCollection fills an
' existing destination starting at a given index. ConvertItem and the track setting, type counter
' and size counter methods each convert a single object. Nothing is stored between calls, so the
' methods have no required order.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV30.UserAuth
Public Class CTrack
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DataObjectV30.Device.UserAuth.CTrackInfoCollection
        Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
        ByVal intStartIndex As Integer) As Integer
        ' This class does not check intStartIndex, and the Integer it returns is the V3.0
        ' converter's result, untouched.
        Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Unlike the other single-object methods, dest is ByVal here, so a new object assigned to it
    ''' further down never reaches the caller's variable. Use the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV30.Device.UserAuth.CTrackInfo) As DataObjectV30.Device.UserAuth.CTrackInfo
        Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
    End Function
End Class
End Namespace
