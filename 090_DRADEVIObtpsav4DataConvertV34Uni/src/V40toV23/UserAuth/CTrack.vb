' Converts V40 track data into V23 form by running each value through the V40-to-V30 converter and
' then the V30-to-V23 converter of the same name. This covers whole collections, single entries,
' track settings, and type and size counters. Each method keeps the V30 intermediate in a local
' only, so no state is shared between calls and the order is fixed: V30 stage first, V23 stage
' second. Where a V23 destination is taken, only the second stage receives it.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V40toV23.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' The whole V40 list becomes a V30 collection first, and the V23 collection returned is
        ''' whatever the second stage builds from that.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection) As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection

            'V40 -> V30
            Dim middle As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = V40toV30.UserAuth.CTrack.CreateCollection(sourceList)

            'V30 -> V23
            CreateCollection = V30toV23.UserAuth.CTrack.CreateCollection(middle)

        End Function

        ''' <summary>
        ''' The first stage uses CreateCollection rather than a move, so a full V30 copy of the
        ''' source list exists before the second stage works on destList with intStartIndex. The
        ''' returned Integer comes straight from the V30-to-V23 MoveCollection.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            'V40 -> V30
            Dim middle As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = V40toV30.UserAuth.CTrack.CreateCollection(sourceList)

            'V30 -> V23
            MoveCollection = V30toV23.UserAuth.CTrack.MoveCollection(middle, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Unlike the other single-value methods here, dest is taken ByVal. If the second stage
        ''' replaces the object it is given, only the return value carries the new object back to
        ''' the caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV40.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObjectV23.Device.UserAuth.CTrackInfo) As v2.DataObjectV23.Device.UserAuth.CTrackInfo

            'V40 -> V30
            Dim middle As v3.DataObjectV30.Device.UserAuth.CTrackInfo = V40toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

            'V30 -> V23
            ConvertItem = V30toV23.UserAuth.CTrack.ConvertItem(middle, dest)

        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

            'V40 -> V30
            Dim middle As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ' Passing Nothing keeps the caller's V23 dest out of the V30 step. The same pattern is
            ' used for the type and size counters below.
            middle = V40toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

            'V30 -> V23
            ConvertTrackSetting = V30toV23.UserAuth.CTrack.ConvertTrackSetting(middle, dest)

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            'V40 -> V30
            Dim middle As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            middle = V40toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

            'V30 -> V23
            ConvertTypeCounter = V30toV23.UserAuth.CTrack.ConvertTypeCounter(middle, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            'V40 -> V30
            Dim middle As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            middle = V40toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

            'V30 -> V23
            ConvertSizeCounter = V30toV23.UserAuth.CTrack.ConvertSizeCounter(middle, dest)

        End Function
    End Class
End Namespace
