' Converts v3.22 track data to v4.2: track lists, single tracks, track settings, and per-type and
' per-size counters. Every call is passed on to the same-named method of CTrack in the
' DataConvertV42 UnityToUnity V322toV42 UserAuth namespace, and no state is kept here. The
' handling of empty or Nothing input is therefore set entirely by that target. CreateCollection
' yields a v4.2 collection, while MoveCollection writes into a caller-supplied one from a start
' index and returns an index that can serve as the start of a following call. ConvertItem alone
' takes its destination ByVal, so for it only the returned object shows a replacement made by the
' target.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common

Namespace V322toV42.UserAuth
    '' '
    '' ' * クラス
    '' ' *
    '' ' * <p>Class   : CTrack</p>
    '' ' *
    '' '
    Public Class CTrack

        '' '
        '' ' * Collectionの生成
        '' ' *
        '' ' * @param[in] sourceList   古要素一覧
        '' ' * @retval 要素一覧
        '' ' *
        '' '
        Public Shared Function CreateCollection( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection _
        ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection
            ' The source list is passed through as is, and the target's v4.2 collection is
            ' returned directly.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        '' '
        '' ' * Collectionの設定
        '' ' *
        '' ' * @param[in] sourceList   古要素
        '' ' * @param[out] destList    要素
        '' ' * @param[in] intStartIdx  開始Index
        '' ' * @retval 次のIndex
        '' ' *
        '' '
        Public Shared Function MoveCollection( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
        ByVal intStartIndex As Integer _
        ) As Integer
            ' destList is ByRef, so if the target replaces the collection, the caller's variable
            ' follows it. The integer comes straight from the target, and intStartIndex is not
            ' adjusted here.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function
        '' ' <summary>項目の設定</summary>
        '' ' <param name="source">この要素</param>
        '' ' <param name="dest">「項目値設定」処理で使用する要素(v4.2)</param>
        '' ' <returns>設定処理済要素(v4.2)</returns>
        Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo, _
        ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo _
        ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo
            ' ■項目値コピー
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CTrack.ConvertItem(source, dest)
        End Function
        '' '
        '' ' * 項目の設定
        '' ' *
        '' ' * @param[in] source   この要素
        '' ' * @param[out] dest    要素
        '' ' * @retval 設定済要素
        '' ' *
        '' '
        Public Shared Function ConvertTrackSetting( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting _
        ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting
            ' ■項目値コピー
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        ''' <summary>トラック別総カウンタの変換</summary>
        ''' <param name="source">設定値(v3.2)</param>
        ''' <param name="dest">設定値(v4.2)</param>
        ''' <returns>設定値(v4.2)</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter,
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
            ' Converts the per-type counters. dest is ByRef, so a replacement made by the target
            ' reaches the caller, and the returned object is the same result the target produced.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>サイズ別総カウンタの変換</summary>
        ''' <param name="source">設定値(v3.22)</param>
        ''' <param name="dest">設定値(v4.2)</param>
        ''' <returns>設定値(v4.2)</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter,
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
            ' Follows the same pattern as the per-type counter converter above; only the counter
            ' classes passed through differ.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function
    End Class

End Namespace
