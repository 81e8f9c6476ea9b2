' Converts V41 track records and their settings and counters to the V2 form. Each method forwards
' its arguments unchanged to the same-named method of the track class in the DataConvertV41
' library, so collection building, in-place moves and item conversion all follow that class. The
' only contract set here is how dest is passed: ConvertItem takes it ByVal, while the setting and
' counter converters take it ByRef.
Imports CV2 = DRADEVIO.bt.psa.v2.DataObject
Imports CV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DV2 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports DV41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports D41Track = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo
Imports D41TrackSetting = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting
Imports D41TypeCounter = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
Imports D41SizeCounter = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter


Namespace V41toV20.UserAuth

    Public Class CTrack

        ''' <summary>
        ''' List から List のコピー
        ''' </summary>
        ''' <param name="sourceList">from</param>
        ''' <returns>to</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DV41.UserAuth.CTrackInfoCollection) As DV2.UserAuth.CTrackInfoCollection

            ' Returns the collection built by the delegated call, one converted entry per source
            ' track.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV20.UserAuth.CTrack.CreateCollection(sourceList)

        End Function


        ''' <summary>'' List の中にある Item を指定したList に移す
        ''' </summary>
        ''' <param name="sourceList">from</param>
        ''' <param name="destList">to</param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        '''     2011/12/12  JobOperationHistory 追加版
        ''' </history>
        Public Shared Function MoveCollection(ByVal sourceList As DV41.UserAuth.CTrackInfoCollection _
                                            , ByRef destList As DV2.UserAuth.CTrackInfoCollection _
                                            , ByVal intStartIndex As Integer) As Integer
            ' destList and intStartIndex are passed on as given, and the count returned by the
            ' callee is returned unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV20.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' Item 単体を v4 v1 にかえる
        ''' </summary>
        ''' <param name="source">旧Item</param>
        ''' <param name="dest">新Item</param>
        ''' <returns>新Item</returns>
        Public Shared Function ConvertItem(ByVal source As D41Track _
                                        , ByVal dest As DV2.UserAuth.CTrackInfo) As DV2.UserAuth.CTrackInfo

            ' dest is ByVal, so even if the callee creates a new object, the caller's variable is
            ' unchanged. Use the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV20.UserAuth.CTrack.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' dest is ByRef through the forward, so a caller passing Nothing can receive the object
        ''' the callee creates.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DV41.UserAuth.Parameter.CTrackSetting _
                                                , ByRef dest As DV2.UserAuth.Parameter.CTrackSetting) As DV2.UserAuth.Parameter.CTrackSetting

            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV20.UserAuth.CTrack.ConvertTrackSetting(source, dest)

        End Function

        ''' <summary>
        ''' Same ByRef forwarding as ConvertTrackSetting, for one type counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DV41.UserAuth.Parameter.CTypeCounter _
                                                , ByRef dest As DV2.UserAuth.Parameter.CTypeCounter) As DV2.UserAuth.Parameter.CTypeCounter

            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV20.UserAuth.CTrack.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' Same ByRef forwarding, for one size counter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DV41.UserAuth.Parameter.CSizeCounter _
                                                , ByRef dest As DV2.UserAuth.Parameter.CSizeCounter) As DV2.UserAuth.Parameter.CSizeCounter

            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV20.UserAuth.CTrack.ConvertSizeCounter(source, dest)

        End Function

    End Class


End Namespace
