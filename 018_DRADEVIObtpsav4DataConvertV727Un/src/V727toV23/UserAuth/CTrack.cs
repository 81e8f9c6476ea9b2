/*
 * Converts V727 tracking data to V23: track info collections, single track entries, track settings
 * and the Type and Size remaining-count counters. Every method runs the V727→V30 track converter
 * first and feeds its result to the matching V30→V23 converter, so a change to either stage's
 * output affects every method here. No state is kept between calls.
 */
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV30;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV23.UserAuth
{
    public class CTrack
    {
        /// <summary>
        /// Track情報のコレクションを作ります。
        /// </summary>
        /// <param name="sourceList">変換元のコレクション</param>
        /// <returns>Track情報の配列</returns>
        public static v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection CreateCollection(v4.DataObjectV727.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // No null check is made here; sourceList is handed unchanged to the V30 converter, and
            // its collection is then converted to V23.
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(v4.DataConvertV727.UnityToUnity.V727toV30.UserAuth.CTrack.CreateCollection(sourceList));
        }
        /// <summary>
        /// Track情報のコレクションを移動する。
        /// </summary>
        /// <param name="sourceList">変換元のコレクション</param>
        /// <param name="destList">変換先のコレクション</param>
        /// <param name="intStartIndex">開始インデックス</param>
        /// <returns>次の値</returns>
        public static int MoveCollection(v4.DataObjectV727.Device.UserAuth.CTrackInfoCollection sourceList, ref v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // The source is first turned into a complete V30 collection with CreateCollection,
            // then moved into destList starting at intStartIndex. destList can be reassigned
            // through ref, and the returned int is the V30→V23 step's result.
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(v4.DataConvertV727.UnityToUnity.V727toV30.UserAuth.CTrack.CreateCollection(sourceList), ref destList, intStartIndex);
        }
        /// <summary>
        /// Track情報をコピーする。
        /// </summary>
        /// <param name="source">源</param>
        /// <param name="dest">先</param>
        /// <returns>先</returns>
        public static v2.DataObjectV23.Device.UserAuth.CTrackInfo ConvertItem(v4.DataObjectV727.Device.UserAuth.CTrackInfo source, v2.DataObjectV23.Device.UserAuth.CTrackInfo dest)
        {
            // dest is not passed by ref here: the V30 step gets null as its target, and the
            // caller's dest object is given to the V30→V23 step, whose return value is returned.
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(v4.DataConvertV727.UnityToUnity.V727toV30.UserAuth.CTrack.ConvertItem(source, null), dest);
        }

        /// <summary>
        /// Track設定をコピーする。
        /// </summary>
        /// <param name="source">源</param>
        /// <param name="dest">先</param>
        /// <returns>先</returns>
        public static v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(v4.DataObjectV727.Device.UserAuth.Parameter.CTrackSetting source, ref v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // The V30 track setting is only a temporary: dest30 starts null and is not read after
            // the call, and the return value is what reaches the V23 step.
            v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting dest30 = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(v4.DataConvertV727.UnityToUnity.V727toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref dest30), ref dest);
        }
        /// <summary>
        /// Type所属の残数を変換します。
        /// </summary>
        /// <param name="source">源</param>
        /// <param name="dest">先</param>
        /// <returns>dest</returns>
        public static v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(
            v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter source,
            ref v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Type counters follow the same two-stage order; the caller's dest is passed by ref
            // only to the final stage.
            v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter dest30 = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(v4.DataConvertV727.UnityToUnity.V727toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref dest30), ref dest);
        }

        /// <summary>
        /// Size所属の残数を変換します。
        /// </summary>
        /// <param name="source">源</param>
        /// <param name="dest">先</param>
        /// <returns>dest</returns>
        public static v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(
            v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounter source,
            ref v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Size counters are converted the same way, with dest again touched only by the
            // V30→V23 stage.
            v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter dest30 = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(v4.DataConvertV727.UnityToUnity.V727toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref dest30), ref dest);
        }
    }
}
