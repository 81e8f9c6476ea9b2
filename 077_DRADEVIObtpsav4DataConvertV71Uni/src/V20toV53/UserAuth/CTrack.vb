' Converts v2 user-auth track data to V53: track lists, single track entries, track settings, and
' type and size counters. Each value passes through the V20toV23, V23toV30 and V30toV53 converters
' in that order. Each intermediate stage gets Nothing as destination, so only the final stage
' writes into the caller's object or list. The collection methods first build the V30 collection
' and then hand it to the final stage.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V20toV53.UserAuth

Public Class CTrack

    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
        Return V30toV53.UserAuth.CTrack.CreateCollection(V23toV30.UserAuth.CTrack.CreateCollection(V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' Unlike CreateCollection, the final step moves the converted V30 items into the caller's
        ' destList starting at intStartIndex. The Integer returned is whatever the V30toV53
        ' MoveCollection reports.
        Return V30toV53.UserAuth.CTrack.MoveCollection(V23toV30.UserAuth.CTrack.CreateCollection(V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, _
                                        ByVal dest As v4.DataObjectV53.Device.UserAuth.CTrackInfo _
                                        ) As v4.DataObjectV53.Device.UserAuth.CTrackInfo

        ' Here dest is passed ByVal, while the other single-value methods take it ByRef. If the
        ' final stage replaces dest with a new object, the caller's variable is not updated, so
        ' callers should use the return value.
        Return V30toV53.UserAuth.CTrack.ConvertItem(V23toV30.UserAuth.CTrack.ConvertItem(V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
    End Function


    Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                                ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting _
                                                ) As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

        Return V30toV53.UserAuth.CTrack.ConvertTrackSetting(V23toV30.UserAuth.CTrack.ConvertTrackSetting(V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
    End Function


    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                               ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter _
                                               ) As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        Return V30toV53.UserAuth.CTrack.ConvertTypeCounter(V23toV30.UserAuth.CTrack.ConvertTypeCounter(V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function


    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                               ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter _
                                               ) As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

        Return V30toV53.UserAuth.CTrack.ConvertSizeCounter(V23toV30.UserAuth.CTrack.ConvertSizeCounter(V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function

End Class
End Namespace
