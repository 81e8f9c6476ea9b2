' Converts V20 user-authentication tracking data into V50 objects by chaining three stage
' converters: V20 -> V23, V23 -> V30, then V30 -> V50. This covers track info collections, single
' items, and the track setting, type counter and size counter parameters. Each method builds the
' intermediate objects itself, passing Nothing as the destination to the first two stages. The
' caller's destination goes only to the final V30 -> V50 stage, whose result is returned. The
' methods are Shared, keep no state and can be called in any order.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV64
Imports DRADEVIO.bt.psa.v4.DataObjectV52
Imports DRADEVIO.bt.psa.v4.DataObjectV60
Namespace V20toV50.UserAuth
Public Class CTrack

    '----------------------------------------------------------------------
    'V20 -> V50
    '----------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection
        Dim objV23 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        ' objV23 holds the V30 collection produced by the first two stages, not a V23 one; the
        ' whole source list is converted before the V30 -> V50 stage sees any of it.
        objV23 = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
        Return v4.DataConvertV64.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection(objV23)
    End Function

    ''' <summary>
    ''' The integer result and what intStartIndex does come straight from the V30 -&gt; V50
    ''' MoveCollection; this wrapper only prepares the V30 collection that it moves into destList.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim objV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        objV30 = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
        Return v4.DataConvertV64.UnityToUnity.V30toV50.UserAuth.CTrack.MoveCollection(objV30, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByVal here, unlike the other converters, so the caller must use the returned object;
    ''' if the last stage replaces the object it was given, that cannot reach the caller's variable.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV50.Device.UserAuth.CTrackInfo) As v4.DataObjectV50.Device.UserAuth.CTrackInfo
        Dim objV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfo
        objV30 = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
        'Convert V30 to V50

        Return v4.DataConvertV64.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertItem(objV30, dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
        ' Each parameter converter follows the same three-step chain with one typed local per
        ' stage, and adds nothing after the final stage; ConvertTypeCounter and ConvertSizeCounter
        ' below repeat it for their own types.
        Dim objV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(objV23, Nothing)
        ConvertTrackSetting = v4.DataConvertV64.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTrackSetting(objV30, dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
        Dim objV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(objV23, Nothing)
        ConvertTypeCounter = v4.DataConvertV64.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTypeCounter(objV30, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
        Dim objV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(objV23, Nothing)
        ConvertSizeCounter = v4.DataConvertV64.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertSizeCounter(objV30, dest)
    End Function

End Class
End Namespace
