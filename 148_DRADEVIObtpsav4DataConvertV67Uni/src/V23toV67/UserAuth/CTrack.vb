' Converts V23 user-authentication track data (track collections, single track entries, and the
' track setting, type counter and size counter parameters) into V67 form by chaining two existing
' converters. Each method first turns the V23 object into the matching V30 object with the
' V23toV30 converter. It then hands that intermediate object to the V30toV67 converter and returns
' its result. The V30 objects exist only inside each call, no state is kept between calls, and the
' methods can be called in any order.
Namespace V23toV67.UserAuth

    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfoCollection

            ' The whole V23 list is first converted into a new V30 collection. The V67 collection
            ' returned is whatever the V30toV67 CreateCollection builds from that intermediate.
            Dim tempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            CreateCollection = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.UserAuth.CTrack.CreateCollection(tempDest)

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' The source list is converted in full into a new V30 collection. Only the second
            ' stage writes into destList, starting at intStartIndex. Because destList is ByRef, a
            ' collection that stage assigns reaches the caller, and its Integer result is returned
            ' unchanged.
            Dim tempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            MoveCollection = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.UserAuth.CTrack.MoveCollection(tempDest, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfo

            ' A Nothing cast to the V30 item type is the first stage's destination argument. The
            ' V30 item that stage returns becomes the source for the V67 conversion.
            Dim tempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, CType(Nothing, DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo))

            ' dest is ByVal here, so an object the second stage assigns to its destination does
            ' not reach the caller's variable. The returned V67 item is the result.
            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.UserAuth.CTrack.ConvertItem(tempDest, dest)

        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTrackSetting

            Dim tempSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = source
            Dim tempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ' tempWork starts as Nothing and serves only as the first stage's destination
            ' argument. The intermediate used afterwards is that stage's return value, tempDest.
            Dim tempWork As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing

            tempDest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(tempSource, tempWork)

            ' dest is passed on ByRef, so if the V30toV67 stage assigns a new object to it, the
            ' caller's variable gets it as well as the return value.
            ConvertTrackSetting = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.UserAuth.CTrack.ConvertTrackSetting(tempDest, dest)

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter

            Dim tempSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
            Dim tempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim tempWork As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' Type counters take the same two stages, and the V30 counter returned here is the
            ' source of the second.
            tempDest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(tempSource, tempWork)

            ConvertTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.UserAuth.CTrack.ConvertTypeCounter(tempDest, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounter

            Dim tempSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
            Dim tempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim tempWork As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            tempDest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(tempSource, tempWork)

            ' Size counters follow the same pattern, with dest forwarded ByRef to the V30toV67
            ' stage.
            ConvertSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.UserAuth.CTrack.ConvertSizeCounter(tempDest, dest)

        End Function

    End Class

End Namespace
