' Converts V67 tracking data to V20 by chaining the V67-to-V30, V30-to-V23 and V23-to-V20
' converters. The data covers track collections, single track entries, track settings, and type
' and size counters. Every method runs the stages in that order, and each stage consumes the
' previous stage's result. The caller's destination object or list is handed only to the last
' stage.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V67toV20.UserAuth
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV67.Device.UserAuth.CTrackInfoCollection) As DataObject.Device.UserAuth.CTrackInfoCollection

            ' The innermost call runs first, so the V67 list becomes a V30 list and then a V23
            ' list before the final step builds the V20 collection.
            Dim temp1 As DataObjectV23.Device.UserAuth.CTrackInfoCollection = DataConvertV67.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DataConvertV67.UnityToUnity.V67toV30.UserAuth.CTrack.CreateCollection(sourceList))
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(temp1)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV67.Device.UserAuth.CTrackInfoCollection _
                , ByRef destList As DataObject.Device.UserAuth.CTrackInfoCollection _
                , ByVal intStartIndex As Integer) As Integer

            ' The first two stages always build a fresh, whole collection; only the last stage
            ' moves entries into the existing destList.
            Dim temp1 As DataObjectV23.Device.UserAuth.CTrackInfoCollection = DataConvertV67.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DataConvertV67.UnityToUnity.V67toV30.UserAuth.CTrack.CreateCollection(sourceList))
            ' The start index and the returned integer belong to the V23-to-V20 move alone, so
            ' their meaning is whatever that stage defines.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(temp1, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.UserAuth.CTrackInfo, ByVal dest As DataObject.Device.UserAuth.CTrackInfo) As DataObject.Device.UserAuth.CTrackInfo

            ' Both inner stages get Nothing as their destination, so a new intermediate item is
            ' made at each stage.
            Dim temp1 As DataObjectV23.Device.UserAuth.CTrackInfo = DataConvertV67.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(DataConvertV67.UnityToUnity.V67toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            ' dest is taken ByVal here, so if this stage creates a new object the caller sees it
            ' only through the return value.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(temp1, dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObject.Device.UserAuth.Parameter.CTrackSetting) As DataObject.Device.UserAuth.Parameter.CTrackSetting
            Dim temp1 As DataObjectV67.Device.UserAuth.Parameter.CTrackSetting = source
            Dim temp As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            ' Track settings take no extra option at any stage, unlike the auth-setting
            ' conversion, which passes a tracking flag.
            Dim temp3 As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = DataConvertV67.UnityToUnity.V67toV30.UserAuth.CTrack.ConvertTrackSetting(temp1, temp)
            Dim temp4 As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim temp2 As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = DataConvertV67.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(temp3, temp4)
            ' Only this last stage sees the caller's ByRef dest.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(temp2, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim temp1 As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter = source
            Dim temp As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Same chain as ConvertTrackSetting, applied to the per-type counter.
            Dim temp3 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DataConvertV67.UnityToUnity.V67toV30.UserAuth.CTrack.ConvertTypeCounter(temp1, temp)
            Dim temp4 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim temp2 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DataConvertV67.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(temp3, temp4)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(temp2, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim temp1 As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter = source
            Dim temp As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Same chain again for the per-size counter; each stage's return value feeds the next,
            ' and temp and temp4 serve only as destinations.
            Dim temp3 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DataConvertV67.UnityToUnity.V67toV30.UserAuth.CTrack.ConvertSizeCounter(temp1, temp)
            Dim temp4 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim temp2 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DataConvertV67.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(temp3, temp4)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(temp2, dest)
        End Function
    End Class
End Namespace
