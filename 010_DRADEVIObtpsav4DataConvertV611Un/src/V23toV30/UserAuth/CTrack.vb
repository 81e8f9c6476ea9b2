' Forwards 2.3-to-3.0 track info conversions to
' v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack. These cover whole collections, either
' created new or moved into an existing destination from a start index, plus single items and the
' track setting, type counter and size counter parameters. Each method passes its arguments on
' unchanged and returns the v3 result, so conversion rules, null handling and exceptions all come
' from that class.
Namespace V23toV30.UserAuth

    Public Class CTrack

        ''' <summary>
        ''' TrackInfoCollection
        ''' </summary>
        ''' <param name="sourceList">取得元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' Builds a 3.0 collection from sourceList; no destination is supplied, so the returned
            ' collection is the one the v3 converter makes.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

        End Function


        ''' <summary>
        ''' TrackInfoCollection
        ''' </summary>
        ''' <param name="sourceList">取得元</param>
        ''' <param name="destList">取得先</param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' Unlike CreateCollection, this works on an existing destList and an intStartIndex and
            ' returns an Integer instead of a collection. What that number means, and how
            ' intStartIndex is applied, are set by the v3 converter.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

        End Function


        ''' <summary>
        ''' TrackInfo
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <param name="dest">取得先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) As v3.DataObjectV30.Device.UserAuth.CTrackInfo

            ' dest is ByVal here, unlike the ByRef dest of the other item methods. If the v3
            ' converter replaces the object rather than filling it, the caller sees the new one
            ' only through the return value.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)

        End Function


        ''' <summary>
        ''' TrackSetting
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <param name="dest">取得先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

            ' Uses the same pass-through pattern for the track setting parameter; dest goes on as
            ' received.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)

        End Function


        ''' <summary>
        ''' TypeCounter
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <param name="dest">取得先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' The counter methods take the UserAuth.Parameter counter types, the same types CUser
            ' converts through its own v3 class.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)

        End Function


        ''' <summary>
        ''' SizeCounter
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <param name="dest">取得先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            ' Uses the same pass-through pattern for the size counter; the v3 result is returned
            ' unchanged.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)

        End Function

    End Class

End Namespace
