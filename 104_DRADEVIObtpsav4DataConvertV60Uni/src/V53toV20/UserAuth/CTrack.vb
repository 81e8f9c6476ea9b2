' Converts V53 track information, track collections and the track, type and size counter settings
' to the V20 data objects. Every method first runs the V53 to V30 and V30 to V23 converters, then
' hands the V23 result to the matching V23 to V20 method. Collections always pass through the two
' CreateCollection stages, even in MoveCollection. MoveCollection then uses the V23 to V20
' MoveCollection to place the converted entries into the caller's list from a start index.
' Intermediate stages never receive a caller's object, only Nothing or no destination at all.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V53toV30.UserAuth
Namespace V53toV20.UserAuth
    ''' <summary>
    ''' Holds no state of its own; every method only chains calls to other converters.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' äàó éÊìæèàóù
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Shadows Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection) As psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
            ' The V53 to V30 call is nested inside the V30 to V23 call, so the V30 collection
            ' exists only as an argument and is never kept.
            Dim temp1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            ' Receives the collection built by the V23 to V20 stage, which is returned unchanged
            ' with nothing added here.
            Dim temp2 As bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
            'V53 >>> V30
            'V30 >>> V23
            temp1 = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(v4.DataConvertV60.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList))
            'V23 >>> V20
            temp2 = psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(temp1)
            Return temp2
        End Function

        ''' <summary>
        ''' Listç⁄çsèàóù
        ''' </summary>
        ''' <param name="sourceList">ÉRÉsÅ[å≥[V30]</param>
        ''' <param name="destList">ÉRÉsÅ[êÊ[List]</param>
        ''' <param name="intStartIndex">äJénà íu</param>
        ''' <returns>èàóùåãâ ÅEÅEÅEèIóπà íu</returns>
        ''' <remarks></remarks>
        Public Shared Shadows Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                                      ByRef destList As psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                                      ByVal intStartIndex As Integer) As Integer
            ' MoveCollection does not move V53 entries directly. The whole sourceList is first
            ' converted into a V23 collection with the same CreateCollection chain used above, and
            ' only then are entries moved.
            Dim temp1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(v4.DataConvertV60.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList))
            ' destList is ByRef, so the final stage can replace the caller's list. intStartIndex
            ' is forwarded untouched, so any range rules for it are those of the V23 to V20
            ' MoveCollection, and the returned integer comes straight from that stage.
            Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(temp1, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' ÉRÉsÅ[
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Shadows Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo, _
                                                   ByVal dest As psa.v2.DataObject.Device.UserAuth.CTrackInfo) _
                                                   As psa.v2.DataObject.Device.UserAuth.CTrackInfo
            'V53 >>> V30
            'V30 >>> V23
            Dim temp1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(v4.DataConvertV60.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            'V23 >>> V20
            Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(temp1, dest)
        End Function

        ''' <summary>
        ''' ÉRÉsÅ[
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Shadows Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) _
                                                      As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

            ' Starts as Nothing so the V53 to V30 stage runs without an existing V30 object; the
            ' chain continues with that stage's return value.
            Dim temp1 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim temp2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            ' Stays Nothing and is passed only as the V30 to V23 destination; the V23 setting
            ' carried forward is that call's return value, held in temp2.
            Dim temp3 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing

            'V53 >>> V30
            temp1 = v4.DataConvertV60.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, temp1)

            'V30 >>> V23
            temp2 = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(temp1, temp3)

            'V23 >>> V20
            Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(temp2, dest)

        End Function

        ''' <summary>
        ''' ÉRÉsÅ[í èÌï™Ç¢í èÌ
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Shadows Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                                      ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
                                                      As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            ' Type counter settings use the same three-stage pattern as the track setting, with
            ' the caller's dest reaching only the V23 to V20 stage.
            Dim temp1 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim temp2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            ' Passing Nothing as the intermediate destination keeps the caller's V20 object away
            ' from the V30 and V23 stages.
            Dim temp3 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

            'V53 >>> V30
            temp1 = v4.DataConvertV60.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, temp1)

            'V30 >>> V23
            temp2 = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(temp1, temp3)

            'V23 >>> V20
            Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(temp2, dest)

        End Function

        ''' <summary>
        ''' ÉRÉsÅ[ î—å≥ïấCounter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Shadows Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                                      ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
                                                      As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters follow the identical chain. Because the result is only passed along, a
            ' change to the V53 to V30 or V30 to V23 size counter mapping shows up here without
            ' edits.
            Dim temp1 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim temp2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            ' As in the other setting conversions, dest goes to the final stage as received, so a
            ' Nothing dest is handled, or not, by the V23 to V20 converter alone.
            Dim temp3 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

            'V53 >>> V30
            temp1 = v4.DataConvertV60.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, temp1)

            'V30 >>> V23
            temp2 = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(temp1, temp3)

            'V23 >>> V20
            Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(temp2, dest)

        End Function

    End Class
End Namespace
