' Converts V23 user-authentication track data to the V613 object model. This covers collections of
' track info, single items, track settings, and type and size counters. Each method is a two-step
' chain: the v3 V23-to-V30 converter runs, then the v4 V30-to-V613 converter. The intermediate V30
' object passes directly between them and is never returned to the caller. No state is held, and
' the class mirrors the V23-to-V53 track converter apart from the target model.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter

Namespace V23toV613.UserAuth


    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DataObjectV613.Device.UserAuth.CTrackInfoCollection
            ' The new V613 collection is built from the fully converted V30 collection.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV613.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' All of sourceList is converted before any item is placed in destList at
            ' intStartIndex, and the returned Integer comes from the second stage unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV613.Device.UserAuth.CTrackInfo) As DataObjectV613.Device.UserAuth.CTrackInfo
            ' Here dest is taken ByVal, unlike the other converters in this class, so a
            ' replacement made by the second stage shows only in the returned item.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function


        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV613.Device.UserAuth.Parameter.CTrackSetting
            ' The track setting and both counters follow the same order, with the caller's dest
            ' passed ByRef straight through to the second stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function


        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV613.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function


        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV613.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function


    End Class

End Namespace
