' Converts V23 usage-tracking data to V34 by chaining two converters. Each method first turns its
' V23 input into the V30 form, then passes that to the matching V30-to-V34 method and returns its
' result. Collections, single entries, the track setting and the type and size counters all take
' this path. No state is kept between calls, so the methods can be called in any order.
Namespace V23toV34.UserAuth

Public Class CTrack

#Region " CreateCollection "
    ''' <summary>
    ''' The whole source list becomes a V30 collection before the second stage creates anything for
    ''' V34.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection
        Dim objV30List As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV34.UserAuth.CTrack.CreateCollection(objV30List)
    End Function
#End Region

#Region " MoveCollection "
    ''' <summary>
    ''' The V23 list is always converted whole with CreateCollection, not moved. Only the V30-to-V34
    ''' stage receives destList and intStartIndex, and its Integer result is returned unchanged.
    ''' destList is ByRef, so that stage may replace the caller's collection.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim objV30List As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV34.UserAuth.CTrack.MoveCollection(objV30List, destList, intStartIndex)
    End Function
#End Region

#Region " ConvertItem "
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo
        ' The first stage gets Nothing as its destination, so the V30 entry comes only from its
        ' return value.
        Dim objV30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
        ' Unlike the other converters here, dest is ByVal. If the second stage builds a different
        ' object, the caller sees it only through the return value; the caller's variable is never
        ' reassigned.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertItem(objV30Data, dest)
    End Function
#End Region

#Region " ConvertTrackSetting "
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting
        ' A Nothing V30 destination goes to the first stage. The V30 data then moves on through
        ' the return value, not through this variable.
        Dim objV30Dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
        Dim objV30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, objV30Dest)
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertTrackSetting(objV30Data, dest)
    End Function
#End Region

#Region " ConvertTypeCounter "
    ''' <summary>
    ''' Counters by type are carried over the same way as the track setting: V23 to V30, then V30 to
    ''' V34 into the caller's ByRef dest.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
        Dim objV30Dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim objV30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, objV30Dest)
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertTypeCounter(objV30Data, dest)
    End Function
#End Region

#Region " ConvertSizeCounter "
    ''' <summary>
    ''' Size counters follow the same two-stage order. If the first stage returns Nothing, the
    ''' second stage receives Nothing too, because nothing is checked in between.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
        Dim objV30Dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim objV30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, objV30Dest)
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertSizeCounter(objV30Data, dest)
    End Function
#End Region

End Class


End Namespace
