/*
 * Converts track information from the v2.0 model to v5.0 by composing three stepwise converters,
 * nested innermost first: v2.0 to v2.3, v2.3 to v3.0, and v3.0 to v5.0. Collections, single
 * entries, their settings and their type and size counters each get their own chain. Only the
 * final stage receives the caller's destination or start index, so anything that depends on those
 * is decided by the v3.0-to-v5.0 converter.
 */
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V20toV50.UserAuth
{
    public class CTrack
    {
        #region パブリック処理
        /// <summary>
        /// Track情報コレクション作成処理
        /// </summary>
        /// <param name="sourceList">[IN]コピー元Track情報コレクション</param>
        /// <returns>コピー先Track情報コレクション</returns>
        public static CTrackInfoCollection CreateCollection(v2.DataObject.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // The v2.0 list is first turned into a v2.3 collection, then into a v3.0 one, and the
            // final stage's return value is passed back unchanged.
            return V30toV50.UserAuth.CTrack.CreateCollection(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)));
        }

        /// <summary>
        /// Track情報コレクション移動処理
        /// </summary>
        /// <param name="sourceList">[IN]コピー元Track情報コレクション</param>
        /// <param name="destList">[IN/OUT]コピー先Track情報コレクション</param>
        /// <param name="intStartIndex">[IN]コピー元Track情報コレクションの開始位置</param>
        /// <returns>コピー先Track情報コレクション終了位置</returns>
        public static int MoveCollection(v2.DataObject.Device.UserAuth.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex)
        {
            // The first two stages use CreateCollection rather than a move, so they convert the
            // whole source list. destList and intStartIndex are handed only to the final
            // MoveCollection, whose int result is returned as is.
            return V30toV50.UserAuth.CTrack.MoveCollection(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)),
                ref destList, intStartIndex);
        }
        #endregion

        #region プライベート処理
        /// <summary>
        /// Track情報変換処理
        /// </summary>
        /// <param name="source">[IN]コピー元Track情報</param>
        /// <param name="dest">[IN/OUT]コピー先Track情報</param>
        /// <returns>コピー先Track情報</returns>
        public static CTrackInfo ConvertItem(v2.DataObject.Device.UserAuth.CTrackInfo source, CTrackInfo dest)
        {
            // destItem holds the last stage's result. The two temporaries are passed by value as
            // null, so the middle stages receive no existing target object.
            CTrackInfo destItem = null;
            v2.DataObjectV23.Device.UserAuth.CTrackInfo v23Temp = null;
            v3.DataObjectV30.Device.UserAuth.CTrackInfo v30Temp = null;

            // Example of the flow: the v20 source goes to the V20toV23 converter, its v23 result
            // goes to V23toV30, and the v30 result goes with the caller's dest to V30toV50.
            destItem = V30toV50.UserAuth.CTrack.ConvertItem(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, v23Temp), v30Temp), dest);

            return destItem;
        }

        /// <summary>
        /// Trackの課金設定変換処理
        /// </summary>
        /// <param name="source">[IN]コピー元Trackの課金設定</param>
        /// <param name="dest">[IN/OUT]コピー先Trackの課金設定</param>
        /// <returns>コピー先Trackの課金設定</returns>
        public static CTrackSetting ConvertTrackSetting(v2.DataObject.Device.UserAuth.Parameter.CTrackSetting source, ref CTrackSetting dest)
        {
            v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting v23Temp = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting v30Temp = null;

            // Unlike ConvertItem, the setting chain passes its temporaries by ref, so each stage
            // may replace them. The caller's dest is also passed by ref to the last stage and can
            // be reassigned there.
            return V30toV50.UserAuth.CTrack.ConvertTrackSetting(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, ref v23Temp), ref v30Temp), ref dest);
        }

        /// <summary>
        /// Track回数を返却する変換処理
        /// </summary>
        /// <param name="source">[IN]コピー元Track回数</param>
        /// <param name="dest">[IN/OUT]コピー先Track回数</param>
        /// <returns>コピー先Track回数</returns>
        public static CTypeCounter ConvertTypeCounter(v2.DataObject.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter v23Temp = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter v30Temp = null;

            // The type-counter chain follows the same by-ref pattern as ConvertTrackSetting.
            return V30toV50.UserAuth.CTrack.ConvertTypeCounter(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, ref v23Temp), ref v30Temp), ref dest);
        }

        /// <summary>
        /// Track枚数を返却する変換処理
        /// </summary>
        /// <param name="source">[IN]コピー元Track枚数</param>
        /// <param name="dest">[IN/OUT]コピー先Track枚数</param>
        /// <returns>コピー先Track枚数</returns>
        public static CSizeCounter ConvertSizeCounter(v2.DataObject.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter v23Temp = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter v30Temp = null;

            // Size counters are converted the same way; the return value, not the temporaries,
            // carries the v5.0 result.
            return V30toV50.UserAuth.CTrack.ConvertSizeCounter(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, ref v23Temp), ref v30Temp), ref dest);
        }
        #endregion
    }
}
