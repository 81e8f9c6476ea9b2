' Converts track data from the V23 object model to the V53 one in two stages. Each method hands
' its V23 input to the matching V23toV30 converter in the v3 library, then passes the V30 result
' to the matching V30toV53 converter and returns that output unchanged. No state is kept between
' calls, so the methods can be used in any order. The caller's destination object only ever
' reaches the second stage; the first stage is given Nothing or no destination.
Imports System.Xml.Serialization

Namespace V23toV53.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Builds a new V53 collection from the whole source list, with a full V30 copy of the list as
    ''' the intermediate step.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
        Dim DestList30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        Dim DestList53 As DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.UserAuth.CTrack

        DestList30 = psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Return DestList53.CreateCollection(DestList30)
    End Function

    ''' <summary>
    ''' The entire source list is converted to V30 first. Only the second stage sees destList and
    ''' intStartIndex and decides where the items land. The Integer returned is whatever the
    ''' V30toV53 MoveCollection returns.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim DestList30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        Dim DestList53 As DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.UserAuth.CTrack

        DestList30 = psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Return DestList53.MoveCollection(DestList30, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByVal here, unlike in the parameter converters below, so an object the second stage
    ''' creates reaches the caller only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
        Dim TrackItem30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
        Dim DestTrack53 As DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.UserAuth.CTrack

        ' Nothing is passed as the V30 destination, so the first converter supplies the
        ' intermediate object and the caller's dest is kept for the next step.
        TrackItem30 = psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

        Return DestTrack53.ConvertItem(TrackItem30, dest)
    End Function

    ''' <summary>
    ''' Same two-stage path for the track setting parameter; dest is taken ByRef and handed straight
    ''' to the second stage.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
        Dim TrackSetting30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        Dim TrackSetting53 As DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.UserAuth.CTrack
        TrackSetting30 = psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        Return TrackSetting53.ConvertTrackSetting(TrackSetting30, dest)
    End Function

    ''' <summary>
    ''' dest is typed with the shorter v4.DataObjectV53 name, which names the same V53 class as the
    ''' return type.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        Dim TypeCounter30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        Dim TypeCounter53 As DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.UserAuth.CTrack

        TypeCounter30 = psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        Return TypeCounter53.ConvertTypeCounter(TypeCounter30, dest)
    End Function

    ''' <summary>
    ''' Size counters follow the same path: V23 to V30 with no destination, then V30 to V53 into the
    ''' caller's dest.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
        Dim SizeCounter30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        Dim SizeCounter53 As DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.UserAuth.CTrack
        SizeCounter30 = psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        Return SizeCounter53.ConvertSizeCounter(SizeCounter30, dest)
    End Function

End Class

End Namespace
