' Converts V53 tracking records, their collections, and their track, type-counter and size-counter
' settings to V20 objects. Every method passes the data through the same three steps in order: V53
' to V30, V30 to V23, and V23 to V20. The first two steps come from the V70 converter library and
' the last from the V23 library. Intermediate objects are local and are discarded, and only the
' V20 step sees the caller's destination.
Namespace V53toV20.UserAuth
Public Class CTrack
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(v4.DataConvertV70.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(v4.DataConvertV70.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList)))
    End Function
    ''' <summary>
    ''' Only the last step moves data. The first two steps build intermediate collections from
    ''' sourceList with CreateCollection, and just the V23-to-V20 step receives destList and
    ''' intStartIndex, so the Integer returned is whatever that step reports.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(v4.DataConvertV70.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(v4.DataConvertV70.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
    End Function
    ''' <summary>
    ''' The two inner steps get Nothing as their destination. dest is taken ByVal, so unlike the
    ''' setting converters below, this method cannot replace the caller's variable; the returned
    ''' object is the result to use.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(v4.DataConvertV70.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(v4.DataConvertV70.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' Written as three separate assignments rather than one nested call, but the order is the
    ''' same: the V30 result comes first, then the V23 result, then the V20 step works with dest.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
        objV30 = v4.DataConvertV70.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, objV30)
        Dim obj As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
        obj = v4.DataConvertV70.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(objV30, obj)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(obj, dest)
    End Function
    Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        objV30 = v4.DataConvertV70.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, objV30)
        Dim obj As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        obj = v4.DataConvertV70.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(objV30, obj)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(obj, dest)
    End Function
    Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        objV30 = v4.DataConvertV70.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, objV30)
        Dim obj As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        obj = v4.DataConvertV70.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(objV30, obj)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(obj, dest)
    End Function
End Class
End Namespace
