Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V30toV20.UserAuth
    ''' <summary>
    ''' V30-to-V20 usage-tracking conversions. Every member forwards to the V30 CTrack converter, so
    ''' behaviour on empty or Nothing input is decided there.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' TrackInfoCollectionを新規作成
        ''' </summary>
        ''' <param name="sourceList">コピー元</param>
        ''' <returns>CTrackInfoCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection

            ' Builds the V20 collection from the V30 one. This wrapper adds no copying of its own.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.UserAuth.CTrack.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' CheckListに該当するItemのみコピー
        ''' </summary>
        ''' <param name="sourceList">コピー元</param>
        ''' <param name="destList">コピー先</param>
        ''' <returns>0=正常終了／-1=エラー</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                                ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                                ByVal intStartIndex As Integer) As Integer

            ' intStartIndex is passed through untouched. The integer result is returned without
            ' being checked or translated.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' v30 User To V20 User
        ''' </summary>
        ''' <param name="source">v30 User</param>
        ''' <param name="dest">V20 User</param>
        ''' <returns>V20 New User</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CTrackInfo, _
                            ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) _
                            As v2.DataObject.Device.UserAuth.CTrackInfo

            ' dest is ByVal, so a replacement made by the delegated call is visible only through
            ' the return value. Callers must use the result.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.UserAuth.CTrack.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' V30 TrackSetting To V20 TrackSetting
        ''' </summary>
        ''' <param name="source">V30 TrackSetting</param>
        ''' <param name="dest">V20 TrackSetting</param>
        ''' <returns>V20 TrackSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, _
                            ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) _
                            As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef here, so a replacement made by the delegated call can reach the
            ' caller's variable.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.UserAuth.CTrack.ConvertTrackSetting(source, dest)

        End Function

        ''' <summary>
        ''' V30 TypeCounter To V20 TypeCounter
        ''' </summary>
        ''' <param name="source">V30 TypeCounter</param>
        ''' <param name="dest">V20 TypeCounter</param>
        ''' <returns>V20 TypeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                            ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
                            As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            ' Type counters go to CTrack's converter, not CUser's, even though both take the same
            ' parameter types.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.UserAuth.CTrack.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' V30 SizeCounter To V20 SizeCounter
        ''' </summary>
        ''' <param name="source">V30 SizeCounter</param>
        ''' <param name="dest">V20 SizeCounter</param>
        ''' <returns>V20 SizeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                            ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
                            As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters likewise go to CTrack's converter, with the same ByRef dest pattern.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.UserAuth.CTrack.ConvertSizeCounter(source, dest)

        End Function
    End Class
End Namespace
