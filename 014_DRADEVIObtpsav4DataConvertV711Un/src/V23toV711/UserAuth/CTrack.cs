/*
 * Converts multi-user authentication track data from V23 to V711: collections, single tracks,
 * track settings, per-type counters and per-paper-size counters. Each method is a two-hop chain.
 * The V23toV30 CTrack converter produces a V30 object, which goes straight into the matching
 * V30toV711 CTrack method, so no intermediate result is stored. The alias DataConvertV20 points at
 * the V23toV30 converters, and ConvertV711 points at the V30toV711 converters. The class keeps no
 * state between calls.
 */
using ConvertV711 = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV711;
using DataConvertV20  = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V23toV711.UserAuth
{
    /// <summary>
    /// マルチユーザー対応認証機能Ver7.11 変換クラス
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// V2.x のコレクションからの変換
        /// </summary>
        /// <param name="sourceList">コレクション</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection sourceList)
        {

            // The inner call runs first and turns the V23 collection into a V30 collection, which
            // the outer call then converts; the result is a new V711 collection, not one supplied
            // by the caller.
            return ConvertV711.UserAuth.CTrack.CreateCollection(
                        DataConvertV20.UserAuth.CTrack.CreateCollection(sourceList));
        }

        /// <summary>
        /// V2.x のコレクションの複製
        /// </summary>
        /// <param name="sourceList">コレクション</param>
        /// <param name="destList">出力コレクション</param>
        /// <param name="intStartIndex">出力先コレクション開始位置</param>
        /// <returns>結果</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // A fresh V30 collection is built from sourceList, and the V30toV711 MoveCollection
            // writes it into the caller's destList from intStartIndex; its int result is returned
            // unchanged, so that method defines its meaning.
            return ConvertV711.UserAuth.CTrack.MoveCollection(
                        DataConvertV20.UserAuth.CTrack.CreateCollection(sourceList), ref destList, intStartIndex);
        }

        /// <summary>
        /// マルチユーザー対応認証機能 トラックをV7.11の構造に変換する
        /// </summary>
        /// <param name="source">マルチユーザー対応認証機能 トラック(入力)</param>
        /// <param name="dest">マルチユーザー対応認証機能 トラック(出力)</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfo dest)
        {
            // Passed by value, not by ref, so the first hop cannot hand an object back through
            // this variable; only the V30 track it returns reaches the second hop.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo   sourceWork = null;
            // dest is also passed by value, so a replacement V711 track created by the second hop
            // reaches the caller only through the return value.
            return ConvertV711.UserAuth.CTrack.ConvertItem(
                        DataConvertV20.UserAuth.CTrack.ConvertItem(source, sourceWork)
                        , dest);
        }

        /// <summary>
        /// マルチユーザー対応認証機能 詳細設定項目（トラック）をV7.11の構造に変換する
        /// </summary>
        /// <param name="source">マルチユーザー対応認証機能 詳細設定項目（トラック）(入力)</param>
        /// <param name="dest">マルチユーザー対応認証機能 詳細設定項目（トラック）(出力)</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // Working V30 slot needed by the ref parameter of the first hop; the method uses that
            // hop's return value, not this variable.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting sourceWork = null;

            // Unlike ConvertItem, dest is ref here, so the V30toV711 converter can set the
            // caller's variable directly.
            return ConvertV711.UserAuth.CTrack.ConvertTrackSetting(DataConvertV20.UserAuth.CTrack.ConvertTrackSetting(source, ref sourceWork), ref dest);
        }

        /// <summary>
        /// マルチユーザー対応認証機能 カウンタ(種類別)をV7.11の構造に変換する
        /// </summary>
        /// <param name="source">マルチユーザー対応認証機能 カウンタ(種類別)(入力)</param>
        /// <param name="dest">マルチユーザー対応認証機能 カウンタ(種類別)(出力)</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Same role as sourceWork in the other methods: a null V30 slot that only satisfies
            // the ref signature of the first hop.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _source = null;

            // Counter conversions take no options or flags; both hops work only on the counter
            // objects.
            return ConvertV711.UserAuth.CTrack.ConvertTypeCounter(DataConvertV20.UserAuth.CTrack.ConvertTypeCounter(source, ref _source), ref dest);
        }

        /// <summary>
        /// マルチユーザー対応認証機能 カウンタ(用紙サイズ別)をV7.11の構造に変換する
        /// </summary>
        /// <param name="source">マルチユーザー対応認証機能 カウンタ(用紙サイズ別)(入力)</param>
        /// <param name="dest">マルチユーザー対応認証機能 カウンタ(用紙サイズ別)(出力)</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Per-paper-size counters follow the same chain as the per-type counters, and the
            // caller's ref dest goes to the V30toV711 step.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter _source = null;

            return ConvertV711.UserAuth.CTrack.ConvertSizeCounter(DataConvertV20.UserAuth.CTrack.ConvertSizeCounter(source, ref _source), ref dest);
        }
    }
}
