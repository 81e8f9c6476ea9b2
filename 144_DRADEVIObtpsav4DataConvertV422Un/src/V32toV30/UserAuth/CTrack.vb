' Converts V32 track counter data to V30 in two stages, V32 to V31 and then V31 to V30, by
' chaining the UnityToUnity V32toV31 and V31toV30 converters, with no mapping or shared state of
' its own. CreateCollection walks the source list and runs each item through this class's
' ConvertItem. MoveCollection instead converts the whole list to V31 first, then lets the
' V31-to-V30 converter place the items into the caller's list and passes its return value back
' unchanged. The track setting, type counter and size counter methods each chain the same two
' stages for a single object.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V32toV30.UserAuth
    ''' <summary>
    ''' TrackCounter情報に関するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' TrackCounterリストを作る
        ''' </summary>
        ''' <param name="sourceList">変換元のTrackCounterリスト</param>
        ''' <returns>TrackCounterリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' 戻り値のリストを確保する
            Dim returnValue As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection()

            ' copyする
            For Each item As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                ' Each item gets a Nothing destination, so every V30 item comes out of the chain
                ' rather than from a reused object. For a source of three items, three ConvertItem
                ' calls run and three items are added, in the order the source enumerates them. An
                ' empty source gives an empty collection, and a Nothing source makes the For Each
                ' throw.
                returnValue.Add(ConvertItem(item, Nothing))
            Next

            ' The returned collection is always the one allocated above, never sourceList, so
            ' adding or removing entries in it does not alter the source list.
            Return returnValue

        End Function

        ''' <summary>
        ''' TrackCounterリスト（source）の各アイテムをTrackCounterリスト（dest）に移し替える
        ''' </summary>
        ''' <param name="sourceList">移し替え元のTrackCounterリスト</param>
        ''' <param name="destList">移し替え先のTrackCounterリスト</param>
        ''' <param name="intStartIndex">移し替える開始インデックス（目的リスト側）</param>
        ''' <returns>移し替え完了後の移し替え先最終インデックス</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection,
                                              ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection,
                                              ByVal intStartIndex As Integer) As Integer

            ' 移し替える。
            Return UnityToUnity.V31toV30.UserAuth.CTrack.MoveCollection(UnityToUnity.V32toV31.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' 変換元のTrackCounterクラスのインスタンス（source）の各プロパティを変換先のTrackCounterクラスのインスタンス（dest）に移し替える
        ''' </summary>
        ''' <param name="source">変換元のTrackCounterクラスのインスタンス</param>
        ''' <param name="dest">変換先のTrackCounterクラスのインスタンス</param>
        ''' <returns>変換先のTrackCounterクラスのインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo,
                                           ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo

            ' TrackInfo情報の変換
            ' The V32-to-V31 converter does all the track field mapping. This class adds no
            ' mapping of its own, so changes to track fields belong in that converter.
            Return UnityToUnity.V31toV30.UserAuth.CTrack.ConvertItem(UnityToUnity.V32toV31.UserAuth.CTrack.ConvertItem(source, Nothing), dest)

        End Function

        ''' <summary>
        ''' TrackCounter設定用パラメータをコピーする
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>コピー先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting,
                                                   ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

            ' Nothing goes to the first stage as its destination, so the intermediate V31 setting
            ' is whatever that stage returns. Only the final V30 object can come from the caller
            ' through dest.
            Return UnityToUnity.V31toV30.UserAuth.CTrack.ConvertTrackSetting(UnityToUnity.V32toV31.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)

        End Function

        ''' <summary>
        ''' TypeCounterのコピー
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>コピー先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter,
                                                  ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' This is the same two-stage chain as ConvertTrackSetting, applied to the type
            ' counter, and the return value is the converted counter.
            Return UnityToUnity.V31toV30.UserAuth.CTrack.ConvertTypeCounter(UnityToUnity.V32toV31.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)

        End Function

        ''' <summary>
        ''' SizeCounterのコピー
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>コピー先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter,
                                                  ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters take the same chain. The order is fixed because the V31-to-V30 step
            ' accepts only V31 types, so it needs the V32-to-V31 result first.
            Return UnityToUnity.V31toV30.UserAuth.CTrack.ConvertSizeCounter(UnityToUnity.V32toV31.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)

        End Function

    End Class

End Namespace
