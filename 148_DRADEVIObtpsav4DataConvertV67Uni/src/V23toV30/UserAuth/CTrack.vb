' Converts V23 track information to V30 by forwarding every call to the v3 library's V23toV30
' track converter. CreateCollection builds a V30 collection from a V23 one, MoveCollection writes
' converted entries into an existing V30 collection from a start index and returns an integer from
' that library, and ConvertItem handles one entry. The other methods convert a track's setting and
' its type and size counters. No state is kept between calls.
Namespace V23toV30.UserAuth
Public Class CTrack

#Region "変換処理"
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
    End Function

    ''' <summary>
    ''' intStartIndex is passed on unchecked; its valid range and the meaning of the returned
    ''' integer are set by the v3 routine.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                             ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                             ByVal intStartIndex As Integer) As Integer
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByVal here, unlike the other methods, so any replacement object assigned inside the
    ''' v3 call cannot reach the caller's variable; use the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) As v3.DataObjectV30.Device.UserAuth.CTrackInfo
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting _
                                , ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
    End Function

    ''' <summary>
    ''' Forwards to the track converter; CUser has a method with the same counter types that
    ''' forwards to the user converter instead.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _
                                , ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _
                                , ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
    End Function
#End Region

End Class
End Namespace
