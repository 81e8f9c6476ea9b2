/*
 * Converts V727 account track data to V20 by chaining the V727-to-V30, V30-to-V23 and V23-to-V20
 * CTrack converters. The data covers track info collections, single track info, track settings,
 * and type and size counters. Each method nests the three stages innermost-first and returns the
 * outermost result. The methods differ only in how they pass destinations: the collection methods
 * let the stages build intermediates, ConvertItem passes null destinations and a by-value dest,
 * and the parameter methods hand null by-ref locals to the first two stages.
 */
using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;
using V2 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth;
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using V7XX = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV20.UserAuth
{
    /// <summary>
    /// アカウントのトラック情報クラス
    /// </summary>
    public class CTrack
    {
        #region CreateCollection
        /// <summary>
        /// アカウントのグループコレクションからグループコレクションを作成する
        /// </summary>
        /// <param name="sourceList">アカウントのグループコレクション</param>
        /// <returns>グループコレクション</returns>
        public static V2.CTrackInfoCollection CreateCollection(V7XX.CTrackInfoCollection sourceList)
        {
            // Every stage builds a new collection from the previous stage's collection, and no
            // destination is involved.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(
                    DataConvertV727.UnityToUnity.V727toV30.UserAuth.CTrack.CreateCollection(sourceList)));
        }
        #endregion

        #region MoveCollection
        /// <summary>
        /// 入力元である DataObjectV727.Device.UserAuth.CTrackInfoCollection から
        /// 出力先である DataObjectV20.Device.UserAuth.CTrackInfoCollection に移動する
        /// </summary>
        /// <param name="sourceList">入力元である DataObjectV727.Device.UserAuth.CTrackInfoCollection</param>
        /// <param name="destList">出力先である DataObjectV20.Device.UserAuth.CTrackInfoCollection</param>
        /// <param name="intStartIndex">開始位置</param>
        /// <returns>変換した配列カウント</returns>
        public static int MoveCollection(V7XX.CTrackInfoCollection sourceList, ref V2.CTrackInfoCollection destList, int intStartIndex)
        {
            // The first two stages create whole collections. Only the V23-to-V20 stage moves the
            // items into destList from intStartIndex, and its return value is passed back to the
            // caller unchanged.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(
                    DataConvertV727.UnityToUnity.V727toV30.UserAuth.CTrack.CreateCollection(sourceList)), ref destList, intStartIndex);
        }
        #endregion

        #region ConvertItem
        /// <summary>
        /// 入力元である DataObjectV727.Device.UserAuth.CTrackInfoから
        /// 出力先である DataObjectV20.Device.UserAuth.CTrackInfoに移動する
        /// </summary>
        /// <param name="source">入力元であるDataObjectV727.Device.UserAuth.CTrackInfo</param>
        /// <param name="dest">変換後を示すDataObjectV20.Device.UserAuth.CTrackInfo</param>
        /// <returns>DataObjectV20.Device.UserAuth.CTrackInfo</returns>
        public static V2.CTrackInfo ConvertItem(V7XX.CTrackInfo source, V2.CTrackInfo dest)
        {
            // null is given as the destination of the first two stages. dest is not ref here, so
            // this method cannot change the caller's variable, and callers should use the returned
            // object.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(
                    DataConvertV727.UnityToUnity.V727toV30.UserAuth.CTrack.ConvertItem(source, null), null), dest);
        }
        #endregion

        #region ConvertTrackSetting
        /// <summary>
        /// 入力元である DataObjectV727.Device.UserAuth.Parameter.CTrackSetting から
        /// 出力先である DataObjectV20.Device.UserAuth.Parameter.CTrackSetting に移動する
        /// </summary>
        /// <param name="source">入力元であるDataObjectV727.Device.UserAuth.Parameter.CTrackSetting</param>
        /// <param name="dest">変換後を示すDataObjectV20.Device.UserAuth.Parameter.CTrackSetting</param>
        /// <returns>DataObjectV20.Device.UserAuth.Parameter.CTrackSetting</returns>
        public static V2.Parameter.CTrackSetting ConvertTrackSetting(V7XX.Parameter.CTrackSetting source, ref V2.Parameter.CTrackSetting dest)
        {
            // The V30 type is written in full because this file has no alias for the V30
            // namespace. Both locals start as null and are only by-ref destination slots.
            V23.Parameter.CTrackSetting v2 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting orgar = null;

            // The V727 track setting is converted to V30, then V23, then into the caller's dest by
            // ref, and the V20 result is returned.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(
                    DataConvertV727.UnityToUnity.V727toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref orgar), ref v2), ref dest);
        }
        #endregion

        #region ConvertTypeCounter
        /// <summary>
        /// 入力元である DataObjectV727.Device.UserAuth.Parameter.CTypeCounter から
        /// 出力先である DataObjectV20.Device.UserAuth.Parameter.CTypeCounter に移動する
        /// </summary>
        /// <param name="source">入力元であるDataObjectV727.Device.UserAuth.Parameter.CTypeCounter</param>
        /// <param name="dest">変換後を示すDataObjectV20.Device.UserAuth.Parameter.CTypeCounter</param>
        /// <returns>DataObjectV20.Device.UserAuth.Parameter.CTypeCounter</returns>
        public static V2.Parameter.CTypeCounter ConvertTypeCounter(V7XX.Parameter.CTypeCounter source, ref V2.Parameter.CTypeCounter dest)
        {
            // These are the null destination slots for the first two type counter stages; only the
            // chained return values matter.
            V23.Parameter.CTypeCounter v2 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter orgar = null;

            // This has the same three-stage shape as ConvertTrackSetting, applied to type
            // counters; dest may be filled or replaced by the last stage.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(
                    DataConvertV727.UnityToUnity.V727toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref orgar), ref v2), ref dest);
        }
        #endregion

        #region ConvertSizeCounter
        /// <summary>
        /// 入力元である DataObjectV727.Device.UserAuth.Parameter.CSizeCounter から
        /// 出力先である DataObjectV20.Device.UserAuth.Parameter.CSizeCounter に移動する
        /// </summary>
        /// <param name="source">入力元であるDataObjectV727.Device.UserAuth.Parameter.CSizeCounter</param>
        /// <param name="dest">変換後を示すDataObjectV20.Device.UserAuth.Parameter.CSizeCounter </param>
        /// <returns>DataObjectV20.Device.UserAuth.Parameter.CSizeCounter</returns>
        public static V2.Parameter.CSizeCounter ConvertSizeCounter(V7XX.Parameter.CSizeCounter source, ref V2.Parameter.CSizeCounter dest)
        {
            // These are the null destination slots for the first two size counter stages.
            V23.Parameter.CSizeCounter v2 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter orgar = null;

            // Size counters follow the same chain as type counters, ending with dest passed by ref
            // to the V23-to-V20 stage.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(
                    DataConvertV727.UnityToUnity.V727toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref orgar), ref v2), ref dest);
        }
        #endregion
    }
}
