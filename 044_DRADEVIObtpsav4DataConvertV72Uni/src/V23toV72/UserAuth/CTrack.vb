' Converts V23 track information, its collection form, and the track setting and counter parts to
' the V72 model. Every method runs its input through the same-named V23toV30 converter in the v3
' library and hands the V30 result to the V30toV72 converter, returning that converter's result.
' Calls share no state and can be made in any order. The V30 intermediate is dropped after each
' call.
Imports DRADEVIO.bt.psa.v4.DataConvertV72
Namespace V23toV72.UserAuth

Public Class CTrack
#Region " トラック情報 "
    '*******************************************************************
    ' トラック情報
    '*******************************************************************
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection
        ' The V30 collection built here is passed directly to the V72 CreateCollection; no
        ' destination is involved.
        Return V30toV72.UserAuth.CTrack.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList))
    End Function


    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        ' The move still begins by building a complete V30 copy of sourceList. Only the second
        ' stage writes into destList from intStartIndex, and its Integer result is returned as is.
        Return V30toV72.UserAuth.CTrack.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList), _
                                                       destList, _
                                                       intStartIndex)
    End Function
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As v4.DataObjectV72.Device.UserAuth.CTrackInfo) As v4.DataObjectV72.Device.UserAuth.CTrackInfo
        ' Unlike the setting and counter methods, dest is passed ByVal here; the first stage is
        ' given Nothing as its destination.
        Return V30toV72.UserAuth.CTrack.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing), _
                                                    dest)

    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting

        Return V30toV72.UserAuth.CTrack.ConvertTrackSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)

    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                          ByRef dest As v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

        ' The counters use CTrack's own converters in both stages, not those in CUser.
        Return V30toV72.UserAuth.CTrack.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)

    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

        Return V30toV72.UserAuth.CTrack.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)

    End Function
#End Region
End Class
End Namespace
