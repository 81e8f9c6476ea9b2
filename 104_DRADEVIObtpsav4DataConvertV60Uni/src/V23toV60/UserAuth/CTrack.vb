' Upgrades V2.3 user-authentication track data to the V6.0 object model by chaining two existing
' converters instead of mapping fields here. Each method first hands the V2.3 input to the
' matching V23toV30 converter. It then passes that V3.0 result, together with the caller's
' destination, to the V30toV60 converter and returns what that stage returns. The V3.0
' intermediate is never given back to the caller, so any change to field mapping belongs in the
' two stage converters.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V23toV60.UserAuth
Public Class CTrack

#Region "Convert 23 to 60"
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection
        ' The whole source list becomes a V3.0 collection before the V6.0 step starts, so the full
        ' intermediate collection exists for the length of the call.
        Return v4.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CTrack.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList))
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' The first stage gets only sourceList, so every entry is converted to V3.0 whatever
        ' intStartIndex is. Only the final stage sees destList and intStartIndex, and its Integer
        ' result is returned unchanged.
        Return v4.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CTrack.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV60.Device.UserAuth.CTrackInfo) As v4.DataObjectV60.Device.UserAuth.CTrackInfo
        ' Unlike the other methods here, dest is taken ByVal. If the V6.0 stage replaces it, the
        ' caller's variable is not updated, so callers should use the returned object.
        Return v4.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CTrack.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting
        ' The caller's dest is forwarded ByRef to the V6.0 stage only. The V3.0 step is given
        ' Nothing, so no caller-owned object ever holds V3.0 values.
        Return v4.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CTrack.ConvertTrackSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
        Return v4.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CTrack.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
        Return v4.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CTrack.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
    End Function
#End Region
End Class
End Namespace
