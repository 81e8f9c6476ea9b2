' Exposes V41-to-V42 conversion for track information: collections, single items, track settings,
' and per-type and per-size counters. Each method is a one-line pass-through to the same-named
' method of DataConvertV42.UnityToUnity.V41toV42.UserAuth.CTrack, so the conversion rules live
' there and this class adds no checks or state. Callers can use CreateCollection to build a new
' V42 collection, or MoveCollection to fill an existing one starting at a given index.
Namespace V41toV42.UserAuth
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection) _
                                        As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' intStartIndex and the Integer result pass through untouched, and the delegate defines
        ''' what both mean. destList is ByRef, so a collection the delegate replaces reaches the
        ''' caller only if that method also takes it ByRef.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Unlike the settings and counter converters here, dest is ByVal. The caller keeps its own
        ''' reference and must use the returned object rather than expect its variable to be
        ''' replaced.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo

            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CTrack.ConvertItem(source, dest)

        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, _
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting) _
                                                    As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting


            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CTrack.ConvertTrackSetting(source, dest)

        End Function


        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, _
                                                         ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) _
                                                         As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter

            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CTrack.ConvertTypeCounter(source, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, _
                                                         ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) _
                                                         As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter

            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CTrack.ConvertSizeCounter(source, dest)

        End Function


    End Class
End Namespace
