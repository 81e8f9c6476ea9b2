Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth

Namespace V30toV20.UserAuth
    ''' <summary>
    ''' Converts V30 usage tracking data to V20 by chaining the V30toV23 converter with the V23toV20
    ''' one. The V23 objects exist only between the two calls, and anything V23 cannot represent
    ''' does not reach the V20 result.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Create TrackInfo collection from source list.
        ''' </summary>
        ''' <param name="sourceList">Source list.</param>
        ''' <returns>Track collection.</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection

            Dim objCollection As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            ' The first hop produces a new V23 collection; the source list itself is not passed to
            ' the V20 converter.
            objCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(objCollection)

        End Function

        ''' <summary>
        ''' Move source list to destination list
        ''' </summary>
        ''' <param name="sourceList">Source list</param>
        ''' <param name="destList">Destination list</param>
        ''' <param name="intStartIndex">Index starts to move, default 1</param>
        ''' <returns>Amount of the moved objects</returns>
        ''' <remarks>
        ''' Values only move if valid from destList(intStartIndex) to destList.count
        ''' If values available before intStartIndex then will be overwritten.
        ''' If vallues not available before intStartIndex then will be created 
        ''' with default data.
        ''' Ex. 
        ''' Amount of values on sourceList is 3 from index 1 to 3
        ''' destList is new collection, intStartIndex is 1
        ''' so 3 different values will be created and the values on the destList
        ''' from index 1 to 3 will be overwritten
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection _
            , ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection _
            , ByVal intStartIndex As Integer) As Integer

            Dim objCollection As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            ' The full source list is converted to V23 before the move, so intStartIndex and the
            ' returned count refer to the second hop's placement into destList.
            objCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(objCollection, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Convert track information.
        ''' </summary>
        ''' <param name="source">Source.</param>
        ''' <param name="dest">Destination.</param>
        ''' <returns>Destination.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo _
                                          , ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo _
                                          ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo

            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
            ' Nothing as destination makes the first hop create its own V23 object, keeping the
            ' caller's dest out of the intermediate step.
            objSource = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(objSource, dest)

        End Function

        ''' <summary>
        ''' Convert track setting.
        ''' </summary>
        ''' <param name="source">Source.</param>
        ''' <param name="dest">Destination.</param>
        ''' <returns>Destination.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting _
                                                   , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting _
                                                   ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            ' Same two-hop pattern. The caller's dest is given only to the V23 to V20 converter,
            ' which decides whether a missing dest is created or reported.
            objSource = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(objSource, dest)

        End Function

        ''' <summary>
        ''' Convert type counter.
        ''' </summary>
        ''' <param name="source">Source.</param>
        ''' <param name="dest">Destination.</param>
        ''' <returns>Destination.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
                                                  ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            ' These counter conversions go through the CTrack converters in both hops, not the
            ' CUser ones, so a change to counter mapping must be made in each class that converts
            ' counters.
            objSource = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(objSource, dest)

        End Function

        ''' <summary>
        ''' Convert size counter.
        ''' </summary>
        ''' <param name="source">Source.</param>
        ''' <param name="dest">Destination.</param>
        ''' <returns>Destination.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter _
                                                  , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
                                                  ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters follow the same route as type counters: a fresh V23 intermediate, then
            ' the caller's dest in the second hop.
            objSource = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(objSource, dest)

        End Function

    End Class
End Namespace
