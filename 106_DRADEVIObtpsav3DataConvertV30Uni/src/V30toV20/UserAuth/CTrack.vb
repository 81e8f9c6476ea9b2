' Converts v3.0 track information, its collection, and the track setting, type counter and size
' counter parameters to v2.0. Every method runs two conversions in order. The v3 package's
' V30toV23 converter produces a v2.3 object or collection, and the v2 package's V23toV20 converter
' turns it into v2.0, which is returned. The class keeps no state, and v2.3 objects exist only
' during one call.
Namespace V30toV20.UserAuth

    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection

            ' The full source list is turned into a new v2.3 collection first; the second step
            ' builds the v2.0 collection from that intermediate alone.
            Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)


            CreateCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(tempDest)

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' Even for a move, the first step creates a complete v2.3 collection; intStartIndex is
            ' passed only to the V23toV20 MoveCollection, whose Integer result is returned
            ' unchanged.
            Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)

            MoveCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(tempDest, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' dest is ByVal, unlike the other conversions here, so if the second step replaces it, the
        ''' caller's variable is not changed; rely on the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo

            ' Nothing is passed directly as the v2.3 target, so the first step supplies the
            ' intermediate object.
            Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing)

            ConvertItem = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(tempDest, dest)

        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

            Dim tempSource As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = source
            Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            ' Starts as Nothing; only the returned tempDest goes on to the second step.
            Dim tempWork As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing

            tempDest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(tempSource, tempWork)

            ' dest is forwarded unchanged; no object is created here when it is Nothing, so that
            ' case is left to the V23toV20 converter.
            ConvertTrackSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(tempDest, dest)

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            Dim tempSource As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = source
            Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim tempWork As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

            tempDest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(tempSource, tempWork)

            ' Type counters follow the same two steps; dest reaches the V23toV20 converter as the
            ' caller passed it.
            ConvertTypeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(tempDest, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            Dim tempSource As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = source
            Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim tempWork As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

            tempDest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(tempSource, tempWork)

            ' As with the type counter, the v2.0 size counter returned here comes from the second
            ' step, with dest forwarded as given.
            ConvertSizeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(tempDest, dest)

        End Function

    End Class

End Namespace
