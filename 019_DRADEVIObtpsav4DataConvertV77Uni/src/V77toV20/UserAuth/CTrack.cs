/*
 * Converts per-person track data from V77 to V20: the track collection, a single entry, the track
 * settings and the type and size counters. Each method nests the V77→V30, V30→V23 and V23→V20
 * CTrack converters, so the innermost runs first and each result feeds the next stage. Only the
 * last stage gets the caller's destination or start index. The intermediate stages get no
 * destination, null, or a local that starts as null. The class keeps no state.
 */
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter;
using v2_DataObject = DRADEVIO.bt.psa.v2.DataObject;
using v2_DataObject_v2 = DRADEVIO.bt.psa.v2.DataObjectV23;
using v3_DataObject = DRADEVIO.bt.psa.v3.DataObjectV30;
using v4_DataObject = DRADEVIO.bt.psa.v4.DataObjectV77;
using V23 = DRADEVIO.bt.psa.v2.DataConvertV23;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV20.UserAuth
{
    /// <summary>
    /// 個人情報をV77からV20へ変換するクラス
    /// </summary>
    public class CTrack
    {
        #region "Public method"
        /// <summary>
        /// 個人情報リストを作成する
        /// </summary>
        /// <param name="sourceList">変換元の情報</param>
        /// <returns>変換先の情報</returns>
        public static v2_DataObject.Device.UserAuth.CTrackInfoCollection CreateCollection(v4_DataObject.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // The whole collection is converted at each hop, and the V20 collection from the last
            // stage is returned.
            return V23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(UnityToUnity.V77toV30.UserAuth.CTrack.CreateCollection(sourceList)));
        }

        /// <summary>
        /// 個人情報リストを作成する
        /// </summary>
        /// <param name="sourceList">変換元の情報</param>
        /// <param name="destList">変換先の情報</param>
        /// <param name="intStartIndex">処理対象のデータのIndex</param>
        /// <returns>総数</returns>
        public static int MoveCollection(v4_DataObject.Device.UserAuth.CTrackInfoCollection sourceList
                                        ,ref v2_DataObject.Device.UserAuth.CTrackInfoCollection destList 
                                        , int intStartIndex)
        {
            // Both intermediate hops use CreateCollection on the entire source, whatever
            // intStartIndex is. Only the final MoveCollection receives destList and the start
            // index, and its count is returned.
            return V23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(UnityToUnity.V77toV30.UserAuth.CTrack.CreateCollection(sourceList)), ref destList, intStartIndex);
        }

        /// <summary>
        /// 個人情報を作成する
        /// </summary>
        /// <param name="source">変換元の情報</param>
        /// <param name="dest">変換先の情報</param>
        /// <returns>変換先の情報</returns>
        public static v2_DataObject.Device.UserAuth.CTrackInfo ConvertItem(v4_DataObject.Device.UserAuth.CTrackInfo source
                                                                          ,v2_DataObject.Device.UserAuth.CTrackInfo dest)
        {
            // dest is passed by value here. The V30 and V23 stages receive null as their
            // destination, and the caller's dest reaches only the V23→V20 stage, whose result is
            // returned.
            return V23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(UnityToUnity.V77toV30.UserAuth.CTrack.ConvertItem(source, null)  ,null), dest);
        }

        /// <summary>
        /// カウンタ情報を作成する
        /// </summary>
        /// <param name="source">変換元の情報</param>
        /// <param name="dest">変換先の情報</param>
        /// <returns>変換先の情報</returns>
        public static v2_DataObject.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(v4_DataObject.Device.UserAuth.Parameter.CTrackSetting source
                                                                          ,ref v2_DataObject.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // v3 and v2 start as null and are passed by ref to their stages, so no caller object
            // is used below the V20 level.
            v2_DataObject_v2.Device.UserAuth.Parameter.CTrackSetting v2 = null;
            v3_DataObject.Device.UserAuth.Parameter.CTrackSetting v3 = null;
            // The settings go V77→V30, then V30→V23, then V23→V20 into the caller's dest.
            return V23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(UnityToUnity.V77toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref v3), ref v2), ref dest);
        }

        /// <summary>
        /// カウンタ情報を作成する
        /// </summary>
        /// <param name="source">変換元の情報</param>
        /// <param name="dest">変換先の情報</param>
        /// <returns>変換先の情報</returns>
        public static v2_DataObject.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(v4_DataObject.Device.UserAuth.Parameter.CTypeCounter source
                                                                            ,ref v2_DataObject.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // The type-counter intermediates start as null, as for the settings.
            v2_DataObject_v2.Device.UserAuth.Parameter.CTypeCounter v2 = null;
            v3_DataObject.Device.UserAuth.Parameter.CTypeCounter v3 = null;
            // Type counters go through the same three-stage chain, ending in the caller's dest.
            return V23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(UnityToUnity.V77toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref v3), ref v2), ref dest);
        }
        /// <summary>
        /// カウンタ情報を作成する
        /// </summary>
        /// <param name="source">変換元の情報</param>
        /// <param name="dest">変換先の情報</param>
        /// <returns>変換先の情報</returns>
        public static v2_DataObject.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(v4_DataObject.Device.UserAuth.Parameter.CSizeCounter source
                                                                            ,ref v2_DataObject.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // The size-counter intermediates also start as null and are passed by ref.
            v2_DataObject_v2.Device.UserAuth.Parameter.CSizeCounter v2 = null;
            v3_DataObject.Device.UserAuth.Parameter.CSizeCounter v3 = null;
            // Size counters go through the same V77→V30→V23→V20 chain.
            return V23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(UnityToUnity.V77toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref v3), ref v2), ref dest);
        }
        #endregion
    }
}
