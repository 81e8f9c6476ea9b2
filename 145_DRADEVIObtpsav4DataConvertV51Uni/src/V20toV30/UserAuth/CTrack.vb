' Converts v2 tracking data to v3.0 by routing each object through a v2.3 form: track info
' collections, single entries, track settings, and type and size counters. Each method first calls
' a V20toV23 CTrack converter and then hands that result to a V23toV30 CTrack method. The order
' v2, then v2.3, then v3.0 is fixed because each stage takes the previous stage's output type.
' Nothing is stored between calls.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV3 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V20toV30.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Builds a new v3.0 collection. The v2 list is turned into a v2.3 collection, and V23toV30
    ''' CreateCollection then converts that; no caller-owned collection takes part.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV2.Device.UserAuth.CTrackInfoCollection) As DataObjectV3.Device.UserAuth.CTrackInfoCollection
        Dim objV23TrackInfoList As DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing
        Dim objV30TrackInfoList As DataObjectV3.Device.UserAuth.CTrackInfoCollection = Nothing

        objV23TrackInfoList = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
        objV30TrackInfoList = V23toV30.UserAuth.CTrack.CreateCollection(objV23TrackInfoList)

        Return objV30TrackInfoList
    End Function

    ''' <summary>
    ''' The v2 list is first converted in full to a temporary v2.3 collection through
    ''' CreateCollection, not through a move. destList and intStartIndex are then passed unchanged
    ''' to V23toV30 MoveCollection, and its integer result is returned as is.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV2.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV3.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim objV23TrackInfoList As DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing

        objV23TrackInfoList = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
        Return V23toV30.UserAuth.CTrack.MoveCollection(objV23TrackInfoList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Unlike the other converters here, dest has no ByRef and is therefore passed ByVal. If a
    ''' later stage replaces it with a new object, the caller's variable keeps its old reference, so
    ''' callers should use the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV2.Device.UserAuth.CTrackInfo, dest As DataObjectV3.Device.UserAuth.CTrackInfo) As DataObjectV3.Device.UserAuth.CTrackInfo
        Dim objTrackInfoV23 As DataObjectV23.Device.UserAuth.CTrackInfo = Nothing
        Dim objTrackInfoV30 As DataObjectV3.Device.UserAuth.CTrackInfo = Nothing

        objTrackInfoV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
        objTrackInfoV30 = V23toV30.UserAuth.CTrack.ConvertItem(objTrackInfoV23, dest)

        Return objTrackInfoV30
    End Function

    ''' <summary>
    ''' The v2.3 track setting comes from a stage given Nothing as its destination. The caller's
    ''' dest is offered only to the V23toV30 stage.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObjectV3.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV3.Device.UserAuth.Parameter.CTrackSetting
        Dim objCTrackSettingV23 As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
        Dim objCTrackSettingV30 As DataObjectV3.Device.UserAuth.Parameter.CTrackSetting = Nothing

        objCTrackSettingV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        objCTrackSettingV30 = V23toV30.UserAuth.CTrack.ConvertTrackSetting(objCTrackSettingV23, dest)

        Return objCTrackSettingV30
    End Function
    ''' <summary>
    ''' Uses the same two-stage chain as ConvertTrackSetting. The stages called here are the CTrack
    ''' ones, while CUser has its own ConvertTypeCounter over the same v2 and v3.0 types.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter, _
                                               ByRef dest As DataObjectV3.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV3.Device.UserAuth.Parameter.CTypeCounter
        Dim objCTypeCounterV23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim objCTypeCounterV30 As DataObjectV3.Device.UserAuth.Parameter.CTypeCounter = Nothing

        objCTypeCounterV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        objCTypeCounterV30 = V23toV30.UserAuth.CTrack.ConvertTypeCounter(objCTypeCounterV23, dest)

        Return objCTypeCounterV30
    End Function

    ''' <summary>
    ''' There is no Nothing check between the stages. Whatever the v2.3 size-counter stage returns,
    ''' even Nothing, is handed to the v3.0 stage, and that stage's result is returned.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter, _
                                               ByRef dest As DataObjectV3.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV3.Device.UserAuth.Parameter.CSizeCounter
        Dim objCSizeCounterV23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim objCSizeCounterV30 As DataObjectV3.Device.UserAuth.Parameter.CSizeCounter = Nothing

        objCSizeCounterV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        objCSizeCounterV30 = V23toV30.UserAuth.CTrack.ConvertSizeCounter(objCSizeCounterV23, dest)

        Return objCSizeCounterV30
    End Function
End Class
End Namespace
