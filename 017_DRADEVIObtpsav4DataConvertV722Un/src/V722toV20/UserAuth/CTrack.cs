/*
 * Converts authentication history lists and entries, track settings, and type and size counters
 * from V7.22 to V2.0. Every method chains the V7.22-to-V3.0, V3.0-to-V2.3 and V2.3-to-V2.0
 * converters, and the class keeps no state between calls. MoveCollection reuses the list
 * conversion up to V2.3 and leaves the start-index step to the last stage.
 */
using V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V722toV20.UserAuth
{
    public class CTrack
    {
        #region データ変換

        /// <summary>
        /// 認証履歴リストの作成
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>認証履歴リスト</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
         CreateCollection(
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CTrackInfoCollection sourceList)
        {

            // The list is converted as a whole at each stage, innermost call first.
            return V23toV20.UserAuth.CTrack.CreateCollection(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(V722toV30.UserAuth.CTrack.CreateCollection(sourceList)));
        }

        /// <summary>
        /// 指定された開始位置から認証履歴リストを取得
        /// </summary>
        /// <param name="sourceList">移動元認証履歴リスト</param>
        /// <param name="destList">移動先認証履歴リスト</param>
        /// <param name="intStartIndex">開始位置</param>
        /// <returns>取得件数</returns>
        public static int MoveCollection(
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CTrackInfoCollection sourceList,
           ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection destList,
           int intStartIndex)
        {

            // The full source list is converted to V2.3 before intStartIndex is applied, so the
            // index refers to that converted list and the returned count is what the V2.3-to-V2.0
            // move reports; repeated calls with growing start indexes convert the whole source
            // list again each time.
            return V23toV20.UserAuth.CTrack.MoveCollection(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(V722toV30.UserAuth.CTrack.CreateCollection(sourceList)), ref destList, intStartIndex);
        }

        /// <summary>
        /// 認証履歴を変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換対象</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
         ConvertItem(
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CTrackInfo source,
            DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo dest)
        {

            // dest is taken by value and the first two stages get a literal null target, so no new
            // object can come back through dest; the converted entry is the return value.
            return V23toV20.UserAuth.CTrack.ConvertItem(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(V722toV30.UserAuth.CTrack.ConvertItem(source, null), null), dest);
        }

        /// <summary>
        /// 追跡設定を変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
             ConvertTrackSetting(
             DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTrackSetting source,
             ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting dest)
        {

            // v30 and v23 are local by-ref targets for the first two stages; dest is passed by ref
            // only to the final V2.3-to-V2.0 step.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting v23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting v30 = null;
            return V23toV20.UserAuth.CTrack.ConvertTrackSetting(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(V722toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref v30), ref v23), ref dest);
        }

        /// <summary>
        /// カウンター履歴を変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
              ConvertTypeCounter(
              DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter source,
              ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // Type counter entries follow the same three-stage path, with local intermediate
            // targets and dest passed by ref only at the end.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter v23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter v30 = null;
            return V23toV20.UserAuth.CTrack.ConvertTypeCounter(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(V722toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref v30), ref v23), ref dest);
        }

        /// <summary>
        /// サイズカウンタ履歴を変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
              ConvertSizeCounter(
              DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter source,
              ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            // Size counters use the same path; the V3.0 and V2.3 intermediates live only for this
            // call.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter v23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter v30 = null;
            return V23toV20.UserAuth.CTrack.ConvertSizeCounter(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(V722toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref v30), ref v23), ref dest);
        }
        #endregion
    }
}
