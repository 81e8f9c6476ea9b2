' Exposes the V42-to-V20 track-authentication conversions: whole collections, in-place list
' copies, single track records, track settings and both counter kinds. Each method forwards its
' arguments to the same-named method in the DataConvertV42 library and returns that result
' unchanged. Every call uses the full namespace, so it reaches the V42 library's class instead of
' this one.
Namespace V42toV20.UserAuth
    ''' <summary>
    ''' トラック認証設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack
        ''' <summary>
        ''' クラスの新しいインスタンスを初期化します。
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection

            ' The V20 collection is built wholly by the V42 library.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV20.UserAuth.CTrack.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' リスト内コピー
        ''' </summary>
        ''' <param name="sourceList">コピー元</param>
        ''' <param name="destList">コピー先</param>
        ''' <param name="intStartIndex">コピー先開始インデックス</param>
        ''' <returns>コピー件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' Which dest entries are overwritten, and the count returned, follow the V42 library's
            ' MoveCollection for the given start index.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV20.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' 個別変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo

            ' Here dest is taken ByVal, unlike the other converters in this class, so the caller's
            ' variable is never reassigned by this call.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV20.UserAuth.CTrack.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' トラック設定調整
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

            ' Track settings are converted through the V42 library, with dest forwarded as given.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV20.UserAuth.CTrack.ConvertTrackSetting(source, dest)

        End Function

        ''' <summary>
        ''' カウンター調整
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            ' Type counters are converted through the V42 library, which decides what happens when
            ' dest is Nothing.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV20.UserAuth.CTrack.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' カウンタ調整
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters are converted through the V42 library, which decides what happens when
            ' dest is Nothing.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV20.UserAuth.CTrack.ConvertSizeCounter(source, dest)

        End Function

    End Class

End Namespace
