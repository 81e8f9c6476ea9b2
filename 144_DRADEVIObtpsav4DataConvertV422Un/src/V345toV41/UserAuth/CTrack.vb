' Converts V345 track-authentication data to V41: collections built fresh or merged into an
' existing one, single track entries, track settings, and type-based and size-based counters. Each
' method forwards to the same-named CTrack method in the DataConvertV41 UnityToUnity V345toV41
' namespace and returns its result as is. The class keeps no state and imposes no call order of
' its own.
Namespace V345toV41.UserAuth
    ''' <summary>
    ''' ユーザー認証設定コレクションを変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' トラック情報コレクションを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換したコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection

            ' Returns a V41 collection produced by the target from sourceList alone; no existing
            ' destination is involved.
            CreateCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.UserAuth.CTrack.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' トラック情報コレクションを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">追加開始位置</param>
        ''' <returns>変換先コレクションに追加した件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfoCollection,
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection,
                                              ByVal intStartIndex As Integer) As Integer

            ' The returned count lets a caller merging several sources compute the next start
            ' index. If this call starts at 0 and returns 5, the next batch would start at 5.
            MoveCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' トラック認証設定アイテムを変換する
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換したアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo

            ' dest is ByVal here, unlike in the other two-argument converters in this class. Only
            ' changes to the referenced object can flow back, not a reassignment.
            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.UserAuth.CTrack.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' トラック認証設定を変換する
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換したアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting

            ' The track setting is a nested parameter object converted on its own, with dest
            ' declared ByRef here.
            ConvertTrackSetting = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.UserAuth.CTrack.ConvertTrackSetting(source, dest)

        End Function

        ''' <summary>
        ''' タイプ別積算管理を変換する
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換したアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter

            ' Type-based counters bind here by parameter type. A CSizeCounter cannot be passed
            ' here by mistake, because it matches only ConvertSizeCounter.
            ConvertTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.UserAuth.CTrack.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' サイズ別積算管理を変換する
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換したアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter

            ' Size-based counters follow the same pattern, and the returned object is the
            ' converted counter.
            ConvertSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.UserAuth.CTrack.ConvertSizeCounter(source, dest)

        End Function

    End Class

End Namespace
