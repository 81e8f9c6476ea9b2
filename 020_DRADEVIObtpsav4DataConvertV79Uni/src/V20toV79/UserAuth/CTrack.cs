/*
 * Converts track information, meaning the records in the track collection along with their
 * settings and their type and size counters, from the v2 model into the v7.9 model. Every
 * conversion runs through three stage converters in order: v2 to v2.3, v2.3 to v3.0, and v3.0 to
 * v7.9. This class therefore holds no field mapping of its own. CreateCollection builds a new v7.9
 * collection, MoveCollection writes into an existing one from a start index, and the remaining
 * methods convert one object at a time.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V20toV79.UserAuth
{
    using DataObject = DRADEVIO.bt.psa.v2.DataObject;
    using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
    using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
    using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;
    using DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30;

    /// <summary>
    /// 課金管理画面情報変換クラス
    /// </summary>
    public class CTrack
    {
        #region 情報
        /// <summary>
        /// コレクション情報変換処理
        /// </summary>
        /// <param name="sourceList">変換前オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV79.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObject.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // The result is a new collection built by the last stage; no destination collection is
            // involved at any stage.
            return DataConvertV79.UnityToUnity.V30toV79.UserAuth.CTrack.CreateCollection(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)));
        }

        /// <summary>
        /// コレクションコピー処理
        /// </summary>
        /// <param name="sourceList">変換前コレクション</param>
        /// <param name="destList">変換後コレクション</param>
        /// <param name="intStartIndex">開始インデックス</param>
        /// <returns>変換後終了インデックス</returns>
        public static int MoveCollection(DataObject.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV79.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // The first two stages produce a v3.0 collection. The v3.0-to-v7.9 stage then moves
            // that collection into destList starting at intStartIndex, and the returned int is the
            // end index reported by that stage.
            return DataConvertV79.UnityToUnity.V30toV79.UserAuth.CTrack.MoveCollection(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), ref destList, intStartIndex);
        }

        /// <summary>
        /// オブジェクトコピー処理
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        /// <param name="dest">変換後オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV79.Device.UserAuth.CTrackInfo ConvertItem(DataObject.Device.UserAuth.CTrackInfo source, DataObjectV79.Device.UserAuth.CTrackInfo dest)
        {
            // Unlike the other methods, ConvertItem takes dest by value and passes null literals
            // to the inner stages. A new object created by the last stage is therefore reachable
            // only through the return value, never through the caller's dest variable.
            return DataConvertV79.UnityToUnity.V30toV79.UserAuth.CTrack.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, null), null), dest);
        }

        /// <summary>
        /// オブジェクトコピー処理
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        /// <param name="dest">変換後オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV79.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObject.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV79.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // Null intermediate targets mean the v2.3 and v3.0 stages receive no existing setting
            // object to fill.
            DataObjectV23.Device.UserAuth.Parameter.CTrackSetting dest23 = null;
            DataObjectV30.Device.UserAuth.Parameter.CTrackSetting dest30 = null;
            // The caller's dest is forwarded by ref to the v7.9 stage only, so an object assigned
            // there replaces the caller's variable.
            return DataConvertV79.UnityToUnity.V30toV79.UserAuth.CTrack.ConvertTrackSetting(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source,ref dest23),ref dest30),ref dest);
        }

        /// <summary>
        /// オブジェクトコピー処理
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        /// <param name="dest">変換後オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObject.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // The type counter follows the same chain, with null intermediate targets for the v2.3
            // and v3.0 stages.
            DataObjectV23.Device.UserAuth.Parameter.CTypeCounter dest23 = null;
            DataObjectV30.Device.UserAuth.Parameter.CTypeCounter dest30 = null;
            // The v7.9 stage's result is both returned and, through ref, available in the caller's
            // dest whenever that stage assigns to it.
            return DataConvertV79.UnityToUnity.V30toV79.UserAuth.CTrack.ConvertTypeCounter(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, ref dest23), ref dest30), ref dest);
        }

        /// <summary>
        /// オブジェクトコピー処理
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        /// <param name="dest">変換後オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObject.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // The size counter uses the same pattern as the type counter; its intermediate objects
            // exist only inside this expression.
            DataObjectV23.Device.UserAuth.Parameter.CSizeCounter dest23 = null;
            DataObjectV30.Device.UserAuth.Parameter.CSizeCounter dest30 = null;
            // Only the last stage receives dest, and the chain's result is returned unchanged.
            return DataConvertV79.UnityToUnity.V30toV79.UserAuth.CTrack.ConvertSizeCounter(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, ref dest23), ref dest30), ref dest);
        }

        #endregion

    }
}
