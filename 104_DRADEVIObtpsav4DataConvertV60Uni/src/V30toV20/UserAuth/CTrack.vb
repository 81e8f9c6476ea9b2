' Downgrades V3.0 user-authentication track data to the V2.0 object model. Each method converts
' its input to V2.3 with the V30toV23 converter from the V6.0 conversion library, passing Nothing
' as the intermediate destination. It then gives that result and the caller's destination to the
' V23toV20 converter and returns its value. No fields are mapped here, so any mapping change
' belongs in those two stage converters.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V30toV20.UserAuth
Public Class CTrack


#Region "Convert 23 to 20"
    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection
        ' The whole V3.0 list is converted to a V2.3 collection before the V2.0 collection is
        ' built from it.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList))
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' Every source entry is converted to V2.3 regardless of intStartIndex. Only the V2.0 stage
        ' applies destList and intStartIndex, and its Integer result is returned unchanged.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo
        ' dest is ByVal here, unlike the parameter converters below, so a replacement made by the
        ' V2.0 stage cannot reach the caller's variable; use the returned object.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
        ' The caller's ByRef dest is forwarded to the V2.0 stage only, and the V2.3 track setting
        ' is an intermediate that is not kept.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        ' Counters follow the same two steps, and the intermediate V2.3 counter is not visible to
        ' the caller.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
    End Function

#End Region
End Class
End Namespace
