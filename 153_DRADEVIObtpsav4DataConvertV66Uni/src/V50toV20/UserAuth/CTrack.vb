' Converts track information, track settings and type and size counters from V50 objects to V20
' ones without mapping any field itself: every method passes its input through the V50-to-V30,
' V30-to-V23 and V23-to-V20 converters of the same name, in that order. The intermediate V30 and
' V23 variables start as Nothing and are set from each step's return value, so nothing is kept
' between calls. The collection methods build the whole intermediate collection before the last
' step, and MoveCollection differs from CreateCollection only in that last step.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports Param50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports Param20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth

Namespace V50toV20.UserAuth
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As Param50.CTrackInfoCollection) As Param20.CTrackInfoCollection

            Dim dist30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = Nothing
            Dim dist23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing

            ' Nothing here checks for an empty or Nothing sourceList; how those are handled is
            ' left to the V50-to-V30 step.
            dist30 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(sourceList)
            dist23 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(dist30)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(dist23)

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As Param50.CTrackInfoCollection, _
                                              ByRef destList As Param20.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim dist30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = Nothing
            Dim dist23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing

            ' The intermediate collections are built with CreateCollection from the full
            ' sourceList, not from intStartIndex onward. The start index is applied only by the
            ' final V23-to-V20 MoveCollection, which also works on the caller's destList by
            ' reference and supplies the Integer result.
            dist30 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(sourceList)
            dist23 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(dist30)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(dist23, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Unlike the other converters here, dest is taken ByVal, so if the last step has to create
        ''' a new object, the caller sees it only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Param50.CTrackInfo, _
                                           ByVal dest As Param20.CTrackInfo) As Param20.CTrackInfo

            Dim dist30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = Nothing
            Dim dist23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = Nothing

            ' dist30 is passed while still Nothing, so the V50-to-V30 step always starts without
            ' an existing target object.
            dist30 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertItem(source, dist30)
            dist23 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(dist30, dist23)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(dist23, dest)


        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As Param50.Parameter.CTrackSetting, _
                                                   ByRef dest As Param20.Parameter.CTrackSetting) As Param20.Parameter.CTrackSetting

            Dim dist30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim dist23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing

            dist30 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertTrackSetting(source, dist30)
            dist23 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(dist30, dist23)
            ' The caller's dest is handed only to this last step, so the V30 and V23 steps start
            ' from Nothing each time.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(dist23, dest)

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As Param50.Parameter.CTypeCounter, _
                                                  ByRef dest As Param20.Parameter.CTypeCounter) As Param20.Parameter.CTypeCounter

            Dim dist30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim dist23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' The counters are converted through CTrack's own chain of converters, which is
            ' separate from the counter converters used by CUser.
            dist30 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertTypeCounter(source, dist30)
            dist23 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(dist30, dist23)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(dist23, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As Param50.Parameter.CSizeCounter, _
                                                  ByRef dest As Param20.Parameter.CSizeCounter) As Param20.Parameter.CSizeCounter

            Dim dist30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim dist23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

            dist30 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertSizeCounter(source, dist30)
            dist23 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(dist30, dist23)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(dist23, dest)

        End Function

    End Class
End Namespace
