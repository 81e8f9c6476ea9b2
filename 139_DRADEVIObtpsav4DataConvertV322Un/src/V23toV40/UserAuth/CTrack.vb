Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth

Namespace V23toV40.UserAuth
    ''' <summary>
    ''' V23-to-V40 usage-tracking conversions. Every member is a one-line forward to the V40 CTrack
    ''' converter, so behaviour on empty or Nothing input is decided there.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' TrackInfoCollectionを新規作成
        ''' </summary>
        ''' <param name="sourceList">コピー元</param>
        ''' <returns>CTrackInfoCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection

            ' Builds the V40 collection from the V23 one. This wrapper adds no copying of its own.
            Return v4.DataConvertV40.UnityToUnity.V23toV40.UserAuth.CTrack.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' CheckListに該当するItemのみコピー
        ''' </summary>
        ''' <param name="sourceList">コピー元</param>
        ''' <param name="destList">コピー先</param>
        ''' <returns>0=正常終了／-1=エラー</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' intStartIndex is passed through untouched. The integer result is returned without
            ' being checked or translated.
            Return v4.DataConvertV40.UnityToUnity.V23toV40.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' V20 User To v30 User
        ''' </summary>
        ''' <param name="source">V20 User</param>
        ''' <param name="dest">V30 User</param>
        ''' <returns>V30 New User</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, _
                            ByVal dest As v4.DataObjectV40.Device.UserAuth.CTrackInfo) _
                            As v4.DataObjectV40.Device.UserAuth.CTrackInfo

            ' Unlike the setting and counter converters, dest is ByVal here. If the delegated call
            ' replaces it, only the return value carries the new object, so callers must use the
            ' result.
            Return v4.DataConvertV40.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' V20 TrackSetting To V30 TrackSetting
        ''' </summary>
        ''' <param name="source">V20 TrackSetting</param>
        ''' <param name="dest">V30 TrackSetting</param>
        ''' <returns>V30 TrackSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                            ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting) _
                            As v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef here, so a replacement made by the delegated call can reach the
            ' caller's variable.
            Return v4.DataConvertV40.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertTrackSetting(source, dest)

        End Function

        ''' <summary>
        ''' V20 TypeCounter To V30 TypeCounter
        ''' </summary>
        ''' <param name="source">V20 TypeCounter</param>
        ''' <param name="dest">V30 TypeCounter</param>
        ''' <returns>V30 TypeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                            ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) _
                            As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

            ' Type counters go to CTrack's converter, not CUser's, even though both take the same
            ' parameter types.
            Return v4.DataConvertV40.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' V20 SizeCounter To V30 SizeCounter
        ''' </summary>
        ''' <param name="source">V20 SizeCounter</param>
        ''' <param name="dest">V30 SizeCounter</param>
        ''' <returns>V30 SizeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                            ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) _
                            As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters likewise go to CTrack's converter, with the same ByRef dest pattern.
            Return v4.DataConvertV40.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertSizeCounter(source, dest)

        End Function
    End Class
End Namespace
