' Converts user tracking information from V30 to V20, covering track info collections, single
' items, and the track setting, type counter and size counter parameters. Each method sends its
' V30 input through the V30toV23 CTrack converter in DataConvertV521. It passes the V23 result
' straight to the V23toV20 CTrack converter in DataConvertV23 and returns what that second call
' returns. The V23 values live only for the length of one call.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V30toV20.UserAuth
    Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' sourceList is first turned into a complete V23 collection with CreateCollection, not
            ' MoveCollection, and that collection is then moved into destList starting at
            ' intStartIndex. destList stays ByRef through to the V23toV20 call.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Unlike the other single-object methods in this class, dest is ByVal here, so if the
        ''' V23toV20 step replaces it, the caller's variable is not updated. Callers should take the
        ''' result from the returned object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, _
                                                    ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) _
                                                    As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            ' As in the counter conversions below, Nothing is given as the intermediate
            ' destination, and the caller's ByRef dest is used only by the V23toV20 step.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function
    End Class
End Namespace
