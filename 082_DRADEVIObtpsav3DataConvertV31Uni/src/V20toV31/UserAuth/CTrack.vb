' Converts user-authentication track data from the oldest (V20) object model to V31 by chaining
' three existing converters: V20toV23, then V23toV30, then V30toV31. Each public method mirrors
' one member of the V30toV31 track converter. It feeds that member the result of the two earlier
' hops instead of a V30 object. Intermediate results are built fresh at each hop and never reach
' the caller; only the last hop sees the caller's destination. No state is kept between calls.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V20toV31.UserAuth

    Public Class CTrack

        ''' <summary>
        ''' Builds a new V31 track collection from a V20 one by converting the whole list through
        ''' V23 and V30 in turn.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection

            Dim retList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection
            ' The inner call runs first, so the V23 collection exists before the V30 converter
            ' reads it; both intermediate lists are discarded after this method.
            Dim destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            retList = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.UserAuth.CTrack.CreateCollection(destList)

            Return retList

        End Function

        ''' <summary>
        ''' Appends or places converted tracks into an existing V31 collection starting at
        ''' intStartIndex, and returns the integer the V30toV31 MoveCollection reports.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim intRet As Integer
            ' The first two hops convert the entire source list into new collections, so
            ' intStartIndex only matters in the final hop, not in these.
            Dim v30CTrackList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            intRet = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.UserAuth.CTrack.MoveCollection(v30CTrackList, destList, intStartIndex)

            Return intRet

        End Function

        ''' <summary>
        ''' dest is passed ByVal here, unlike the other item converters, so if the final hop
        ''' replaces it the caller sees the change only through the returned object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo

            ' The two inner hops receive Nothing as their destination, so each one produces its
            ' own intermediate object; only the V30toV31 hop gets the caller's dest.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' Same three-hop chain for a single track setting; dest is ByRef and is forwarded only to
        ''' the last hop.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting

            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' Type counters follow the identical chain, with Nothing as the destination for the V23
        ''' and V30 steps.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter

            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' Size counters follow the identical chain, with Nothing as the destination for the V23
        ''' and V30 steps.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter

            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)

        End Function

    End Class

End Namespace
