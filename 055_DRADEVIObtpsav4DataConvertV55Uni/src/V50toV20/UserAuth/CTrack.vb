' Converts v50 track data down to v20 by chaining the v50-to-v30, v30-to-v23 and v23-to-v20
' converters, covering collections, single entries, track settings, and type and size counters.
' Each method passes Nothing as the destination to the first two stages, so those stages allocate
' new intermediate objects. Only the final v23-to-v20 call receives the caller's destination. No
' state is kept between calls.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter


Namespace V50toV20.UserAuth

    Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection _
                                               ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection

            ' The inner call produces a v30 collection and the outer one a v23 collection; both
            ' are new objects that are discarded once the final conversion returns.
            Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V50toV30.UserAuth.CTrack.CreateCollection(sourceList))

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(v23)

        End Function

        ''' <summary>
        ''' Returns whatever integer the v23-to-v20 MoveCollection returns for the given destList
        ''' and intStartIndex.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                                ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                                ByVal intStartIndex As Integer _
                                               ) As Integer

            ' The source is not moved stage by stage. A complete v23 collection is first built
            ' with CreateCollection, exactly as in CreateCollection above, and only the last stage
            ' performs the move into destList.
            Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V50toV30.UserAuth.CTrack.CreateCollection(sourceList))
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(v23, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Unlike the other converters here, dest is taken ByVal. If the last stage replaces it,
        ''' the caller's variable is not updated, and only the returned object reflects that.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo, _
                                         ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo _
                                        ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo

            Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = V30toV23.UserAuth.CTrack.ConvertItem(V50toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(v23, dest)

        End Function

        ''' <summary>
        ''' Track settings follow the same three-stage chain; the caller's dest is handed only to
        ''' the final v23-to-v20 call.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting _
                                                  ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

            Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = V30toV23.UserAuth.CTrack.ConvertTrackSetting(V50toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(v23, dest)

        End Function

        ''' <summary>
        ''' Type counters are converted through the CTrack converters at every stage.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
                                                 ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = V30toV23.UserAuth.CTrack.ConvertTypeCounter(V50toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(v23, dest)

        End Function

        ''' <summary>
        ''' Size counters follow the same route as the type counters above.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
                                                 ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = V30toV23.UserAuth.CTrack.ConvertSizeCounter(V50toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(v23, dest)

        End Function

    End Class
End Namespace
