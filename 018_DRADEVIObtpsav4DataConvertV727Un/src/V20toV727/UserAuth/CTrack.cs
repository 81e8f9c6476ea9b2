/*
 * Converts track management data from the V20 model to the V727 model. This covers whole track
 * info collections, a paged move into an existing collection, single track entries, track
 * settings, and the type and size counters. Each method passes its input through the same-named
 * V20-to-V23, V23-to-V30 and V30-to-V727 converters, innermost first, and returns the final
 * stage's result. The field mappings are therefore not in this file, and intermediate objects
 * exist only during the call. The caller's dest or destList is given only to the V727 stage.
 */
using V2 = DRADEVIO.bt.psa.v2;
using V3 = DRADEVIO.bt.psa.v3;
using V20 = DRADEVIO.bt.psa.v2.DataObject;
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using V30 = DRADEVIO.bt.psa.v4.DataObjectV727;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V20toV727.UserAuth
{
    /// <summary>
    /// トラック管理情報生成クラス
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// トラック管理情報コレクション作成
        /// </summary>
        /// <param name="sourceList">コピー元</param>
        /// <returns></returns>
        public static V30.Device.UserAuth.CTrackInfoCollection CreateCollection(V20.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // Each stage's CreateCollection receives the previous stage's collection; the V727
            // result is returned to the caller unchanged.
            return V30toV727.UserAuth.CTrack.CreateCollection(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)));
        }

        /// <summary>
        /// トラック管理情報コレクション差分作成
        /// </summary>
        /// <param name="sourceList">コピー元</param>
        /// <param name="destList">差分作成外部出力要求</param>
        /// <param name="intStartIndex">開始位置</param>
        /// <returns>最終ページ数</returns>
        public static int MoveCollection(V20.Device.UserAuth.CTrackInfoCollection sourceList, ref V30.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // The source is converted in full to a V30 collection first, whatever intStartIndex
            // is. The starting position and destList are applied only by the V727 MoveCollection,
            // whose int result is passed through.
            return V30toV727.UserAuth.CTrack.MoveCollection(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), ref destList, intStartIndex);
        }

        /// <summary>
        /// トラック管理情報コレクション項目変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns></returns>
        public static V30.Device.UserAuth.CTrackInfo ConvertItem(V20.Device.UserAuth.CTrackInfo source, V30.Device.UserAuth.CTrackInfo dest)
        {
            // Unlike the other item converters here, dest is not a ref parameter, and the
            // intermediate stages get a null literal instead of a ref local. Any replacement of
            // dest inside the V727 stage cannot reach the caller's variable, so callers should use
            // the return value.
            return V30toV727.UserAuth.CTrack.ConvertItem(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, null), null), dest);
        }

        /// <summary>
        /// トラック管理情報パラメータ項目変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns></returns>
        public static V30.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(V20.Device.UserAuth.Parameter.CTrackSetting source, ref V30.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // Intermediate targets for the by-ref stages; they start as null and are not read
            // after the call.
            V23.Device.UserAuth.Parameter.CTrackSetting v23 = null;
            V3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting v30 = null;

            return V30toV727.UserAuth.CTrack.ConvertTrackSetting(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, ref v23), ref v30), ref dest);
        }

        /// <summary>
        /// トラック管理情報タイプカウンタ項目変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns></returns>
        public static V30.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V20.Device.UserAuth.Parameter.CTypeCounter source, ref V30.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Same chain as ConvertTrackSetting, applied to the type counter.
            V23.Device.UserAuth.Parameter.CTypeCounter v23 = null;
            V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter v30 = null;

            return V30toV727.UserAuth.CTrack.ConvertTypeCounter(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, ref v23), ref v30), ref dest);
        }

        /// <summary>
        /// トラック管理情報ページカウンタ項目変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns></returns>
        public static V30.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V20.Device.UserAuth.Parameter.CSizeCounter source, ref V30.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Same chain for the size counter; dest is written only by the V727 stage.
            V23.Device.UserAuth.Parameter.CSizeCounter v23 = null;
            V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter v30 = null;

            return V30toV727.UserAuth.CTrack.ConvertSizeCounter(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, ref v23), ref v30), ref dest);
        }
    }
}
