Namespace V611toV23.UserAuth

    ''' <summary>
    ''' Convert the v61.1 CTrackInfo to v23 CTrackInfo
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Convert v61.1 TrackInfoCollection to v23 TrackInfoCollection
        ''' List constructor
        ''' </summary>
        ''' <param name="sourceList">Source V61.1 TrackInfoCollection</param>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection

            ' Two steps, v61.1 to v30 and then v30 to v23. The v30 collection is local and is
            ' never visible to the caller.
            Dim tmpTrackInfoCollection As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(tmpTrackInfoCollection)

        End Function

        ''' <summary>
        ''' Copy Items from V61.1 TrackInfo Collection to V23 TrackInfoCollection
        ''' </summary>
        ''' <param name="sourceList">Source v61.1 Collection</param>
        ''' <param name="destList">Destination v23 TrackInfoCollection</param>
        ''' <param name="intStartIndex">Index of the first item to copy</param>
        ''' <returns>The number of items moved. If an error occurs no item will be 
        ''' added to the destionation list and the method will return 0 (zero) </returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection _
                                             , ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection _
                                             , ByVal intStartIndex As Integer) As Integer

            ' intStartIndex is not used here. The whole source list is converted to v30 before the
            ' move, so every item is converted even when only part of it is copied.
            Dim tmpTrackInfoCollection As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CTrack.CreateCollection(sourceList)
            ' The item count, and the zero returned on error, come from the v30-to-v23
            ' MoveCollection. destList is ByRef, so that step may also assign a new collection to
            ' the caller's variable.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(tmpTrackInfoCollection, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Convert V61.1 TrackInfo to V23 TrackInfo
        ''' Item Constructor
        ''' </summary>
        ''' <param name="source">Source TrackInfo</param>
        ''' <param name="dest">Destination TrackInfo</param>
        ''' <returns>TrackInfo</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfo _
                                           , ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo) _
                                           As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo

            ' Here dest is ByVal, unlike ConvertTrackSetting and the counter methods. If the final
            ' step assigns a new object, the caller gets it only through the return value.
            Dim tmpTrackInfo As v3.DataObjectV30.Device.UserAuth.CTrackInfo = _
            v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(tmpTrackInfo, dest)

        End Function

        ''' <summary>
        ''' Convert V61.1 TrackSetting to V23 TrackSetting
        ''' Item Constructor
        ''' </summary>
        ''' <param name="source">Source TrackSetting</param>
        ''' <param name="dest">Destination TrackSetting</param>
        ''' <returns>TrackSetting</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting _
                                                    , ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) _
                                                    As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

            ' The first step gets Nothing as destination, so the caller's dest is passed only to
            ' the v30-to-v23 step. The return value is whatever that step returns.
            Dim tmpTrackSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = _
                v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(tmpTrackSetting, dest)

        End Function

        ''' <summary>
        ''' Convert V61.1 TypeCounter To V23 TypeCounter
        ''' Item Constructor
        ''' </summary>
        ''' <param name="source">Source TypeCounter</param>
        ''' <param name="dest">Destination TypeCounter</param>
        ''' <returns>TypeCounter</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter _
                                                    , ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) _
                                                    As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            ' Same pattern as ConvertTrackSetting. Only the final step sees dest, which is ByRef.
            Dim tmpTypeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = _
                v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(tmpTypeCounter, dest)

        End Function

        ''' <summary>
        ''' Convert V61.1 SizeCounter To V23 SizeCounter
        ''' Item Constructor
        ''' </summary>
        ''' <param name="source">Source SizeCounter</param>
        ''' <param name="dest">Destination SizeCounter</param>
        ''' <returns>SizeCounter</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter _
                                                    , ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) _
                                                    As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            ' Same pattern. The v30 counter is a local intermediate and never reaches the caller.
            Dim tmpSizeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = _
                v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(tmpSizeCounter, dest)

        End Function

    End Class
End Namespace
