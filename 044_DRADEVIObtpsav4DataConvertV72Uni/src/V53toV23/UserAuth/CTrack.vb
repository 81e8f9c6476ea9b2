' Converts user-authentication tracking data from V53 data objects to V23 ones in two stages. This
' covers track entries, their collections, and the track setting, type counter and size counter
' parameters. Each method first runs the V53toV30 converter of DataConvertV72, then passes that
' V30 result to the matching V30toV23 converter of DataConvertV30 and returns what the second
' stage returns. No state is kept between calls, so the methods can be called in any order.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V53toV23.UserAuth
Public Class CTrack

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection) As DataObjectV23.Device.UserAuth.CTrackInfoCollection
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DataConvertV72.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList))
    End Function

    ''' <summary>
    ''' Converts the whole source list to V30 first. The V30toV23 stage then places it into destList
    ''' starting at intStartIndex, and the integer returned is whatever that stage reports.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                            ByRef destList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                            ByVal intStartIndex As Integer) As Integer
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(DataConvertV72.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList), _
                                                          destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is passed ByVal, so if the second stage replaces it, the caller's variable is unchanged
    ''' and the returned object must be used. The first stage gets Nothing as its V30 target.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObjectV23.Device.UserAuth.CTrackInfo) As DataObjectV23.Device.UserAuth.CTrackInfo
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(DataConvertV72.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing), _
                                                               dest)
    End Function
    ''' <summary>
    ''' Unlike ConvertItem, dest is ByRef here and is handed straight to the V30toV23 stage, while
    ''' the first stage again gets Nothing as its target. Only the returned object is certain to
    ''' hold the converted setting.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(DataConvertV72.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), _
                                                              dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(DataConvertV72.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), _
                                                              dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                               ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(DataConvertV72.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), _
                                                              dest)
    End Function
End Class
End Namespace
