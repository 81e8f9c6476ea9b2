' Converts tracking data from V51 to V23: track info collections, single entries, track settings,
' and type and size counters. Every method first converts the source to a V30 intermediate and
' hands that to the matching V30-to-V23 converter, so a change in either version's mapping shows
' up here without edits. The collection move reuses the collection creator for its first stage, so
' the whole source list is converted before any entry is placed.
Imports Marvin = DRADEVIO.bt.psa
Imports v2V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports v2Plugin = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace v51toV23.UserAuth

    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV51.Device.UserAuth.CTrackInfoCollection) As v2V23.Device.UserAuth.CTrackInfoCollection
            Dim R As v2V23.Device.UserAuth.CTrackInfoCollection
            Dim T As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' Both stages build a collection, and the V23 collection returned by the second stage
            ' is the result.
            T = v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CTrack.CreateCollection(sourceList)
            R = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(T)

            Return R
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV51.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2V23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim R As Integer
            Dim T As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' There is no V51-to-V30 move here: the entire sourceList is converted first with
            ' CreateCollection, and only the second stage works with destList and intStartIndex.
            T = v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CTrack.CreateCollection(sourceList)
            ' The Integer returned by the V30-to-V23 MoveCollection is passed straight back to the
            ' caller.
            R = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(T, destList, intStartIndex)

            Return R
        End Function

        ''' <summary>
        ''' dest is ByVal here, unlike the other methods, so a replacement made by the second stage
        ''' cannot reach the caller's variable; only the returned R carries it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV51.Device.UserAuth.CTrackInfo, ByVal dest As v2V23.Device.UserAuth.CTrackInfo) As v2V23.Device.UserAuth.CTrackInfo
            Dim R As v2V23.Device.UserAuth.CTrackInfo
            Dim T As v3.DataObjectV30.Device.UserAuth.CTrackInfo

            T = v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

            R = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(T, dest)

            Return R
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV51.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2V23.Device.UserAuth.Parameter.CTrackSetting) As v2V23.Device.UserAuth.Parameter.CTrackSetting
            Dim R As v2V23.Device.UserAuth.Parameter.CTrackSetting
            Dim T As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

            ' Settings and counters follow the same pattern: the intermediate starts from Nothing,
            ' and the caller's dest is used only by the V30-to-V23 stage.
            T = v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

            R = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(T, dest)

            Return R
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2V23.Device.UserAuth.Parameter.CTypeCounter) As v2V23.Device.UserAuth.Parameter.CTypeCounter
            Dim R As v2V23.Device.UserAuth.Parameter.CTypeCounter
            Dim T As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            T = v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

            R = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(T, dest)

            Return R
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2V23.Device.UserAuth.Parameter.CSizeCounter) As v2V23.Device.UserAuth.Parameter.CSizeCounter
            Dim R As v2V23.Device.UserAuth.Parameter.CSizeCounter
            Dim T As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            T = v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

            R = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(T, dest)

            Return R
        End Function

    End Class


End Namespace
