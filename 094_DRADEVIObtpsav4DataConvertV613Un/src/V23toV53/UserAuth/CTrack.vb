' Converts V23 user-authentication track data into the V53 object model. This covers collections
' of track info, track settings, and type and size counters. No conversion is done here: each
' method first calls the V23-to-V30 converter in the v3 library and hands that intermediate V30
' object straight to the matching V30-to-V53 converter in v4. The chain order is therefore fixed,
' and every mapping rule lives in those two stages. The class keeps no state, so calls are
' independent.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V23toV53.UserAuth


    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DataObjectV53.Device.UserAuth.CTrackInfoCollection
            ' The whole source list is converted to a V30 collection before the second stage
            ' builds the new V53 collection from it.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The V23 list is first turned into a complete V30 collection, and only then does the
            ' second stage place its items into destList starting at intStartIndex. The returned
            ' Integer comes unchanged from that stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV53.Device.UserAuth.CTrackInfo) As DataObjectV53.Device.UserAuth.CTrackInfo
            ' Nothing is given as the V30 destination, so the intermediate item belongs to this
            ' call alone and only the caller's dest reaches the second stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function


        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            ' As in ConvertItem, the intermediate V30 setting is never exposed. Here dest is
            ' declared ByRef and is passed on unchanged to the V30-to-V53 converter.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function


        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function


        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function


    End Class

End Namespace
