' Converts v2.0 tracking data to V62: track-info collections, single track entries, track
' settings, and type and size counters. Every method runs the same pipeline: the v2.3 library
' converter, then the v3.0 library converter, then this project's V30toV62 CTrack. Intermediate
' results exist only inside the call. The earlier steps receive Nothing as their destination, and
' the caller's dest or destList goes only to the last step. No shared state is kept.
Namespace V20toV62.UserAuth
Public Class CTrack
    Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DataObjectV62.Device.UserAuth.CTrackInfoCollection
        Return V30toV62.UserAuth.CTrack.CreateCollection(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
    End Function

    ''' <summary>
    ''' Unlike CreateCollection, the last step here is MoveCollection, which gets the fully built
    ''' v3.0 collection together with the caller's destList and intStartIndex. The returned Integer
    ''' comes unchanged from that call.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV62.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Return V30toV62.UserAuth.CTrack.MoveCollection(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), _
                                                       destList, intStartIndex)

    End Function

    ''' <summary>
    ''' Here dest is passed ByVal, unlike in the setting and counter converters, so this method
    ''' cannot rebind the caller's variable and callers should use the returned object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV62.Device.UserAuth.CTrackInfo) As DataObjectV62.Device.UserAuth.CTrackInfo
        Return V30toV62.UserAuth.CTrack.ConvertItem(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV62.Device.UserAuth.Parameter.CTrackSetting
        Return V30toV62.UserAuth.CTrack.ConvertTrackSetting(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
        Return V30toV62.UserAuth.CTrack.ConvertTypeCounter(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
        Return V30toV62.UserAuth.CTrack.ConvertSizeCounter(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function
End Class
End Namespace
