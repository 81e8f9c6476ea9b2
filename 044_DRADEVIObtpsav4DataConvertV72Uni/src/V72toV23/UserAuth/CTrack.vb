' Converts v7.2 user authentication tracking data to v2.3, stopping short of v2.0. Every method
' makes two hops: a V72toV30 converter from this library, then a V30toV23 converter from the v3.0
' library, with the first hop's result becoming the second hop's input. Collections, single track
' entries, the track setting and the type and size counters all follow this shape, so changing the
' chain means changing each method.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Namespace V72toV23.UserAuth
Public Class CTrack

    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DataConvertV72.UnityToUnity.V72toV30.UserAuth.CTrack.CreateCollection(sourceList))
    End Function

    ''' <summary>
    ''' The whole source is first built into a v3.0 collection; only the V30toV23 step receives
    ''' destList and intStartIndex, and its integer result is returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(DataConvertV72.UnityToUnity.V72toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByVal here, so even if the callee replaces it, the caller's variable is unaffected;
    ''' use the return value. The first hop gets Nothing as its destination.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(DataConvertV72.UnityToUnity.V72toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        ' dest30 starts as Nothing and only gives the first hop a destination argument; the
        ' caller's dest, declared ByRef here unlike in ConvertItem, goes to the second hop.
        Dim dest30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(DataConvertV72.UnityToUnity.V72toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest30), dest)
    End Function

    ' 27-35. 認証機能設定/トラッキング
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        ' This uses the same two-hop pattern as ConvertTrackSetting, with a local v3.0 counter as
        ' the first hop's destination.
        Dim dest30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(DataConvertV72.UnityToUnity.V72toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest30), dest)
    End Function

    ' 27-36. 認証機能設定/サイズトラッキング
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        ' Size counters mirror the type counter conversion.
        Dim dest30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(DataConvertV72.UnityToUnity.V72toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest30), dest)
    End Function
End Class
End Namespace
