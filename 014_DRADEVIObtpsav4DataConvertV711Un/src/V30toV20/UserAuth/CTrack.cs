/*
 * Converts multi-user authentication track data from V30 down to V20. The V30toV23 CTrack
 * converter is the first hop and the V23toV20 CTrack converter is the second. Collections can be
 * converted into a new result or copied into a caller's collection at a start index. Single
 * tracks, track settings, per-type counters and per-paper-size counters are converted one object
 * at a time. Each method is a single nested call, so the intermediate V23 object is never kept.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV20.UserAuth
{
    /// <summary>
    /// Static converter with no fields; each method works only on its arguments.
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// V3.xのコレクションからの変換
        /// </summary>
        /// <param name="sourceList">コレクション</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection sourceList)
        {

            // The inner V30toV23 call runs first; the V23 collection it returns is converted into
            // a new V20 collection.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList));
        }

        /// <summary>
        /// V3.xのコレクションの複製
        /// </summary>
        /// <param name="sourceList">コレクション</param>
        /// <param name="destList">出力コレクション</param>
        /// <param name="intStartIndex">出力先コレクション開始位置</param>
        /// <returns>結果</returns>
        public static int MoveCollection(
                            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection sourceList,
                            ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection destList,
                            int intStartIndex)
        {
            // A new V23 collection is built from sourceList, and the V23toV20 MoveCollection
            // writes it into destList from intStartIndex; its int result is returned as is.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(
                                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList),
                                ref destList,
                                intStartIndex);
        }

        /// <summary>
        /// マルチユーザー対応認証機能トラックをV2.0の構造に変換する
        /// </summary>
        /// <param name="source">マルチユーザー対応認証機能トラック情報クラス(入力)</param>
        /// <param name="dest">マルチユーザー対応認証機能トラック情報クラス(出力)</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo dest)
        {

            // A literal null is passed as the first hop's destination, so that hop has no existing
            // V23 track to fill; the V23 track it returns is what the second hop converts into
            // dest.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, null)
                        , dest);
        }

        /// <summary>
        /// マルチユーザー対応認証機能 詳細設定項目（トラック）をV2.0の構造に変換する
        /// </summary>
        /// <param name="source">マルチユーザー対応認証機能 詳細設定項目（トラック）(入力)</param>
        /// <param name="dest">マルチユーザー対応認証機能 詳細設定項目（トラック）(出力)</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting dest)
        {

            // Null V23 slot required by the ref parameter of the first hop; only that hop's return
            // value is used.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting sourceWork = null;

            // The caller's ref dest goes to the V23toV20 step, which can set the caller's
            // variable.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, ref sourceWork), ref dest);
        }

        /// <summary>
        /// マルチユーザー対応認証機能 カウンタ(種類別)をV2.0の構造に変換する
        /// </summary>
        /// <param name="source">マルチユーザー対応認証機能 カウンタ(種類別)(入力)</param>
        /// <param name="dest">マルチユーザー対応認証機能 カウンタ(種類別)(出力)</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // Null V23 slot for the ref parameter of the first hop in the per-type counter chain.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter sourceWork = null;

            // The V23 counter returned by the first hop goes straight to the V23toV20 step,
            // together with the caller's ref dest.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, ref sourceWork), ref dest);
        }

        /// <summary>
        /// マルチユーザー対応認証機能 カウンタ(用紙サイズ別)をV2.0の構造に変換する
        /// </summary>
        /// <param name="source">マルチユーザー対応認証機能 カウンタ(用紙サイズ別)(入力)</param>
        /// <param name="dest">マルチユーザー対応認証機能 カウンタ(用紙サイズ別)(出力)</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            // Null V23 slot for the ref parameter of the first hop in the per-paper-size counter
            // chain.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter sourceWork = null;

            // As with the per-type counters, the caller's ref dest reaches only the V23toV20 step.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, ref sourceWork), ref dest);
        }

    }
}
