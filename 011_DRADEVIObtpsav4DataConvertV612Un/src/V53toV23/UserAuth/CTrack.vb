' Converts V53 track data into V23 form by chaining two converters. Each method first calls a
' V53toV30 CTrack method, then hands that V30 result to a V30toV23 CTrack method and returns what
' it gives. No fields are mapped here, so any change to field mapping belongs in those two
' converters. The caller's destination is only ever handed to the second step.
Namespace V53toV23.UserAuth
Public Class CTrack

#Region " Conversion "

    '--- Create collection  
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
        Dim trackInfoV30List As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(trackInfoV30List)
    End Function

    '--- Move collection   
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' The first step uses CreateCollection rather than a move, so a whole V30 collection is
        ' built from sourceList. Only the V30toV23 MoveCollection receives destList and
        ' intStartIndex, and its Integer result is returned unchanged.
        Dim authSettingV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(authSettingV30, destList, intStartIndex)
    End Function

#Region "Return DataObjectV23.UserAuth.CTrackInfo"

    '--- Convert item 
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
        ' dest is ByVal here, unlike the other single-object methods. If the second step replaces
        ' it, the caller's variable is not updated, so callers should use the return value.
        Dim authSetting30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(authSetting30, dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        Dim authSetting30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        ' Track settings follow the same two-step route. The V30 intermediate is requested with
        ' Nothing as destination, and the caller's ByRef dest goes only to the V30toV23 step.
        authSetting30 = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(authSetting30, dest)
    End Function

    '---- Convert  item  
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Dim authSetting30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        ' Counters go through the V53toV30 CTrack converter, not a separate counter class. The
        ' caller's dest is not involved in this first step.
        authSetting30 = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(authSetting30, dest)
    End Function

    '--- Convert item 
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Dim authSetting30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        authSetting30 = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(authSetting30, dest)
    End Function

#End Region

#End Region

End Class
End Namespace
