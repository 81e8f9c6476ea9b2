' Converts track data from v20 objects to v50 objects by chaining three converters: v20 to v23,
' v23 to v30, then v30 to v50. Each public method feeds the innermost call's result outward, so
' data always passes through every stage in that order. The two intermediate stages are given
' Nothing as their destination, and only the final v30 to v50 stage receives the caller's dest or
' destList. The methods share no state and need no order of calls.
Namespace V20toV50.UserAuth
    ''' <summary>
    ''' Holds only Shared functions, so callers use it without creating an instance.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' create collection v50
        ''' </summary>
        ''' <param name="sourceList">v20 source data</param>
        ''' <returns>v50 data</returns>
        Public Shared Function CreateCollection( _
                         ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) _
                         As v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection
            ' The innermost call runs first: sourceList becomes a v23 collection, then a v30
            ' collection, and the v30 to v50 result is returned unchanged.
            Return V30toV50.UserAuth.CTrack.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                                                           v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function
        ''' <summary>
        ''' Move from v20 to v50
        ''' </summary>
        ''' <param name="sourceList">V20 source list</param>
        ''' <param name="destList">V50 dest list</param>
        ''' <param name="intStartIndex">Start index for assign</param>
        ''' <returns>Next empty index for insert new item</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer _
                                          ) As Integer
            ' The first two stages use CreateCollection rather than MoveCollection, so the whole
            ' source list becomes a v30 collection before the last stage writes into destList from
            ' intStartIndex. The returned next index comes straight from the v30 to v50
            ' MoveCollection. destList is ByRef and passed on ByRef, so a list the last stage
            ' assigns reaches the caller.
            Return V30toV50.UserAuth.CTrack.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                                                           v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Convert item
        ''' </summary>
        ''' <param name="source">v20 item</param>
        ''' <param name="dest">v50 item</param>
        ''' <returns>v50 item</returns>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV50.Device.UserAuth.CTrackInfo) As v4.DataObjectV50.Device.UserAuth.CTrackInfo
            ' dest is ByVal here, unlike the other item methods, so the caller's variable cannot
            ' be replaced by the last stage and the returned object is the result to use.
            Return V30toV50.UserAuth.CTrack.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' Converts a track setting through the same three stages, and ConvertTypeCounter and
        ''' ConvertSizeCounter below follow the same pattern. Only the final stage gets the caller's
        ''' ByRef dest.
        ''' </summary>
        Public Shared Function ConvertTrackSetting( _
                   ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) _
                   As v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
            ' Convert trackSetting
            Return V30toV50.UserAuth.CTrack.ConvertTrackSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                                                                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' Convert typecounter
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
                 ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) _
                  As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            ' Convert type counter
            Return V30toV50.UserAuth.CTrack.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                                                               v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function
        ''' <summary>
        ''' Convert size counter
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
               ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) _
               As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            ' Convert sizecounter
            Return V30toV50.UserAuth.CTrack.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                                                               v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
