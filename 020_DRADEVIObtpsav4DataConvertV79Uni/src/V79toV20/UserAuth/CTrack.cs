/*
 * Converts department data from V79 to V20: whole collections, moves into an existing collection,
 * single entries, department settings, and the per-type and per-size counters. Every method routes
 * the data through the V79→V30, V30→V23 and V23→V20 converters, feeding each step's return value
 * into the next. No state is shared between methods, so they can be called independently and in
 * any order.
 */
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
using DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV20.UserAuth
{
    /// <summary>
    /// 部門情報を変換するクラス
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// 部門情報群を変換する（V79→V20）
        /// </summary>
        /// <param name="sourceList">V79部門情報</param>
        /// <returns>V20部門情報</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV79.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // The collection is converted in full at each stage, and the V20 collection produced
            // last is returned.
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(V79toV30.UserAuth.CTrack.CreateCollection(sourceList)));
        }

        /// <summary>
        /// 部門情報グループのデータを変換し格納する（V79→V20）
        /// </summary>
        /// <param name="sourceList">V79部門情報</param>
        /// <param name="destList">V20部門情報</param>
        /// <param name="intStartIndex">格納開始位置</param>
        /// <returns>格納した件数</returns>
        public static int MoveCollection(DataObjectV79.Device.UserAuth.CTrackInfoCollection sourceList, ref global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // Only the final step writes into destList. The source is first turned into a complete
            // V23 collection. The V23→V20 MoveCollection then stores it from intStartIndex on, and
            // its count is returned. destList is passed by ref through to that step.
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(V79toV30.UserAuth.CTrack.CreateCollection(sourceList)), ref destList, intStartIndex);
        }

        /// <summary>
        /// 部門情報のデータを変換する（V79→V20）
        /// </summary>
        /// <param name="source">V79部門情報</param>
        /// <param name="dest">V20部門情報</param>
        /// <returns>V20部門情報</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV79.Device.UserAuth.CTrackInfo source, global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo dest)
        {
            // Unlike the other item methods, dest is not a ref parameter here, and the two
            // intermediate steps get null directly as their destination. The caller's dest reaches
            // only the V23→V20 step. Any object that step creates in place of dest reaches the
            // caller only through the return value.
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(V79toV30.UserAuth.CTrack.ConvertItem(source, null), null), dest);
        }


        /// <summary>
        /// 部門情報：部門管理設定情報のデータを変換する（V79→V20）
        /// </summary>
        /// <param name="source">V79部門情報：部門管理設定情報</param>
        /// <param name="dest">V20部門情報：部門管理設定情報</param>
        /// <returns>V20部門情報：部門管理設定情報</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV79.Device.UserAuth.Parameter.CTrackSetting source, ref global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // twVar30 and twVar23 start as null and serve as the ref destinations of the first two
            // steps, and the chain uses only what those steps return.
            global::DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting twVar23 = null;
            global::DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting twVar30 = null;
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(V79toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref twVar30),
                                                                                                                                                         ref twVar23), ref dest);
        }

        /// <summary>
        /// 部門情報：種類別のデータを変換する（V79→V20）
        /// </summary>
        /// <param name="source">V79部門情報：種類別</param>
        /// <param name="dest">V20部門情報：種類別</param>
        /// <returns>V20部門情報：種類別</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV79.Device.UserAuth.Parameter.CTypeCounter source, ref global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            global::DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter twVar23 = null;
            global::DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter twVar30 = null;
            // The per-type counters pass through the same three stages, with dest handed only to
            // the last one.
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(V79toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref twVar30), 
                                                                                                                                                       ref twVar23), ref dest);
        }

        /// <summary>
        /// 部門情報：用紙サイズ別のデータを変換する（V79→V20）
        /// </summary>
        /// <param name="source">V79部門情報：用紙サイズ別</param>
        /// <param name="dest">V20部門情報：用紙サイズ別</param>
        /// <returns>V20部門情報：用紙サイズ別</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV79.Device.UserAuth.Parameter.CSizeCounter source, ref global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            global::DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter twVar23 = null;
            global::DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter twVar30 = null;
            // The per-size counters follow the same route as the per-type counters.
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(V79toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref twVar30), 
                                                                                                                                                       ref twVar23), ref dest);
        }
    }
}
