' Converts tracking data from V5211 to V23 by first converting to V30 and then from V30 to V23:
' track info collections, single track info items, track settings and type and size counters.
' Every method follows this pair of calls, passing Nothing as the target of the first stage and
' handing the caller's dest or destList to the second. The move variant differs from the create
' variant only in its second stage, which works on an existing V23 collection from a start index
' instead of returning a new one.
Option Explicit On
Option Strict On


Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Namespace v5211toV23.UserAuth
Public Class CTrack

#Region " Convert Collection "
    ''' <summary>
    ''' Convert the unity's CTrackInfoCollection DataObectV4VBD5211 structure to CTrackInfoCollection DataObjectV2 structure
    ''' </summary>
    ''' <param name="sourceList">The unity's CTrackInfoCollection need to be convert</param>
    ''' <returns>The CTrackInfoCollection DataObjectV2 structure</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        ' The V30 collection exists only for this call and is passed straight to the second stage.
        objV30 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(objV30)
    End Function

    ''' <summary>
    ''' Convert the unity's CTrackInfoCollection DataObectV4VBD5211 structure to CTrackInfoCollection DataObjectV2 structure
    ''' </summary>
    ''' <param name="sourceList">The unity's CTrackInfoCollection need to be convert</param>
    ''' <returns>The CTrackInfoCollection DataObjectV2 structure</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        ' The move path reuses CreateCollection for the first stage, so the whole source is
        ' converted before destList is touched; an exception there leaves destList as it was.
        objV30 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.UserAuth.CTrack.CreateCollection(sourceList)
        ' The Integer result comes straight from the V30-to-V23 MoveCollection, with destList and
        ' intStartIndex passed through unchanged.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(objV30, destList, intStartIndex)
    End Function
#End Region

#Region " Convert Object "
    ''' <summary>
    ''' dest is taken ByVal here, unlike the other methods, so the caller's variable is never
    ''' changed; the converted V23 item reaches the caller only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
        Dim objV31 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
        ' Nothing is passed as the first stage's target, so the V30 item used next is that stage's
        ' return value.
        objV31 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(objV31, dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        objV30 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(objV30, dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        objV30 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(objV30, dest)
    End Function
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        objV30 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(objV30, dest)
    End Function


#End Region

End Class
End Namespace
