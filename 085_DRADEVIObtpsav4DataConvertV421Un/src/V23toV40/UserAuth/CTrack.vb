' Converts V23 track data into V40 form by routing every call through V30. This covers track-info
' collections, single track entries, track settings, and the type and size counters. Each method
' calls the matching V23toV30 CTrack member, then passes its result to the matching V30toV40
' CTrack member. The class is stateless, and the V30 object lives only inside one call. No checks
' are added here, so whatever the two stages do with Nothing or empty input reaches the caller
' unchanged.
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V23toV40.UserAuth
    Public Class CTrack

#Region "Conversion User List"
        ''' <summary>
        ''' Builds a new V40 collection. The whole source list is first turned into a V30
        ''' collection, which the V30toV40 stage then converts into V40 items.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V23.Device.UserAuth.CTrackInfoCollection) As V40.Device.UserAuth.CTrackInfoCollection
            Dim objResult As V40.Device.UserAuth.CTrackInfoCollection
            Dim objV30 As V30.Device.UserAuth.CTrackInfoCollection = V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            objResult = V30toV40.UserAuth.CTrack.CreateCollection(objV30)
            Return objResult

        End Function

        ''' <summary>
        ''' Unlike CreateCollection, this fills an existing destList starting at intStartIndex. The
        ''' V30 step still uses CreateCollection, so a full intermediate copy of the source is built
        ''' before anything is moved. The returned integer is exactly what the V30toV40
        ''' MoveCollection returns.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V23.Device.UserAuth.CTrackInfoCollection, ByRef destList As V40.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim intResult As Integer
            Dim objV30 As V30.Device.UserAuth.CTrackInfoCollection = V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            intResult = V30toV40.UserAuth.CTrack.MoveCollection(objV30, destList, intStartIndex)
            Return intResult

        End Function
#End Region

#Region "Conversion User Info"
        Public Shared Function ConvertItem(ByVal source As V23.Device.UserAuth.CTrackInfo, ByVal dest As V40.Device.UserAuth.CTrackInfo) As V40.Device.UserAuth.CTrackInfo
            Dim objResult As V40.Device.UserAuth.CTrackInfo
            ' Here dest is ByVal, so the caller's reference is never replaced. The V30 step gets
            ' Nothing as its target, and dest is handed only to the final stage.
            Dim objV30 As V30.Device.UserAuth.CTrackInfo = V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

            objResult = V30toV40.UserAuth.CTrack.ConvertItem(objV30, dest)
            Return objResult

        End Function
#End Region

#Region "Conversion Authentication"
        ''' <summary>
        ''' Follows the ByRef pattern: the first stage gets a Nothing V30 target and the second
        ''' stage gets the caller's dest. The second stage may therefore replace the caller's
        ''' reference.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As V23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V40.Device.UserAuth.Parameter.CTrackSetting) As V40.Device.UserAuth.Parameter.CTrackSetting
            Dim objSource As V23.Device.UserAuth.Parameter.CTrackSetting = source
            Dim objResult As V40.Device.UserAuth.Parameter.CTrackSetting
            Dim objV30 As V30.Device.UserAuth.Parameter.CTrackSetting
            Dim objV30Dest As V30.Device.UserAuth.Parameter.CTrackSetting = Nothing

            objV30 = V23toV30.UserAuth.CTrack.ConvertTrackSetting(objSource, objV30Dest)
            objResult = V30toV40.UserAuth.CTrack.ConvertTrackSetting(objV30, dest)
            Return objResult

        End Function
#End Region

#Region "Conversion Authority Control Information"
        ''' <summary>
        ''' Type counters use the same two stages, and the V30 counter is dropped once the V40
        ''' result is returned.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V40.Device.UserAuth.Parameter.CTypeCounter) As V40.Device.UserAuth.Parameter.CTypeCounter
            Dim objSource As V23.Device.UserAuth.Parameter.CTypeCounter = source
            Dim objResult As V40.Device.UserAuth.Parameter.CTypeCounter
            Dim objV30 As V30.Device.UserAuth.Parameter.CTypeCounter
            Dim objV30Dest As V30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            objV30 = V23toV30.UserAuth.CTrack.ConvertTypeCounter(objSource, objV30Dest)
            objResult = V30toV40.UserAuth.CTrack.ConvertTypeCounter(objV30, dest)
            Return objResult

        End Function

        ''' <summary>
        ''' Size counters follow the same shape as ConvertTypeCounter, with a Nothing V30 target and
        ''' the caller's dest forwarded ByRef.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V40.Device.UserAuth.Parameter.CSizeCounter) As V40.Device.UserAuth.Parameter.CSizeCounter
            Dim objSource As V23.Device.UserAuth.Parameter.CSizeCounter = source
            Dim objResult As V40.Device.UserAuth.Parameter.CSizeCounter
            Dim objV30 As V30.Device.UserAuth.Parameter.CSizeCounter
            Dim objV30Dest As V30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            objV30 = V23toV30.UserAuth.CTrack.ConvertSizeCounter(objSource, objV30Dest)
            objResult = V30toV40.UserAuth.CTrack.ConvertSizeCounter(objV30, dest)
            Return objResult

        End Function
#End Region

    End Class
End Namespace
