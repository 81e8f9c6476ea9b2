/*
 * Converts abbreviated-name address entries from the v2 model into the v7.9 model. They can be
 * converted as a whole collection or as a single item, or appended into an existing destination
 * collection. Each method routes the data through the v2-to-v2.3 and v2.3-to-v3.0 converters and
 * lets the v3.0-to-v7.9 converter produce the final result. The field mapping itself therefore
 * lives in those stage classes, and this class only wires the stages together.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V20toV79.Address
{
    using DataObject = DRADEVIO.bt.psa.v2.DataObject;
    using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
    using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
    using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;
    using DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30;

    /// <summary>
    /// 略名情報変換クラス
    /// </summary>
    public class CAbbr
    {
        #region 情報
        /// <summary>
        /// コレクション情報変換処理
        /// </summary>
        /// <param name="sourceList">変換前オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV79.Device.Address.CAbbrCollection CreateCollection(DataObject.Device.Address.CAbbrCollection sourceList)
        {
            // The collection is rebuilt at every stage, so the result is a new v7.9 collection
            // returned by the last stage rather than an existing one being filled.
            return DataConvertV79.UnityToUnity.V30toV79.Address.CAbbr.CreateCollection(DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)));
        }

        /// <summary>
        /// コレクションコピー処理
        /// </summary>
        /// <param name="sourceList">変換前コレクション</param>
        /// <param name="destList">変換後コレクション</param>
        /// <param name="intStartIndex">開始インデックス</param>
        /// <returns>変換後終了インデックス</returns>
        public static int MoveCollection(DataObject.Device.Address.CAbbrCollection sourceList, ref DataObjectV79.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Only the first two stages build collections. The last stage moves the resulting v3.0
            // collection into destList starting at intStartIndex and returns the end index
            // described in the summary.
            return DataConvertV79.UnityToUnity.V30toV79.Address.CAbbr.MoveCollection(DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), ref destList, intStartIndex);
        }

        /// <summary>
        /// オブジェクトコピー処理
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        /// <param name="dest">変換後オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV79.Device.Address.CAbbr ConvertItem(DataObject.Device.Address.CAbbr source, ref DataObjectV79.Device.Address.CAbbr dest)
        {
            // Null intermediate targets mean the v2.3 and v3.0 stages receive no existing object
            // to fill; only their return values carry data forward.
            DataObjectV30.Device.Address.CAbbr dest30 = null;
            DataObjectV23.Device.Address.CAbbr dest23 = null;

            // Only the last stage receives the caller's dest by ref, so any object it assigns to
            // dest reaches the caller as well as being returned.
            return DataConvertV79.UnityToUnity.V30toV79.Address.CAbbr.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, ref dest23), ref dest30), ref dest);
        }

        #endregion

    }
}
