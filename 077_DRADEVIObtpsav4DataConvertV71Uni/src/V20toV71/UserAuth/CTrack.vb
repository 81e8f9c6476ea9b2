' Converts v2 usage tracking data to V71 form: the track info collection, single entries, track
' settings, and type and size counters. Each method passes its input through the V20toV23 and
' V23toV30 converters, then hands the result to the matching V30toV71 converter. The output is
' whatever that last stage builds. Wherever a destination is taken, the intermediate stages get
' Nothing in its place.
Namespace V20toV71.UserAuth

    ''' <summary>
    ''' CTrack の概要の説明です
    ''' </summary>
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection

            ' Builds a new V71 collection; no destination is involved at any stage.
            Return v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CTrack.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' The first two stages build whole intermediate collections with CreateCollection.
            ' Only the final stage moves items into destList starting at intStartIndex, and its
            ' Integer result is returned unchanged.
            Return v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CTrack.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV71.Device.UserAuth.CTrackInfo) As v4.DataObjectV71.Device.UserAuth.CTrackInfo

            ' dest is taken ByVal here, so the caller should use the returned object rather than
            ' rely on its own variable being replaced.
            Return v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CTrack.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting

            ' Track settings, type counters and size counters follow the same pattern: two
            ' intermediate conversions with Nothing destinations, then the V71 stage with the
            ' caller's dest.
            Return v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CTrack.ConvertTrackSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter

            Return v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CTrack.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter

            Return v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CTrack.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)

        End Function

    End Class

End Namespace
