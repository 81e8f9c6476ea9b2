/*
 * Converts individual abbreviation entries from V77 to V20 by passing every call through three
 * existing converters in turn: V77→V30, V30→V23 and V23→V20. No fields are mapped here. Each
 * method nests the stage calls, so the innermost V77→V30 call runs first and each result becomes
 * the next stage's source. Only the last stage sees the caller's destination or start index.
 */
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;
using v2_DataObject = DRADEVIO.bt.psa.v2.DataObject;
using v2_DataObject_v2 = DRADEVIO.bt.psa.v2.DataObjectV23;
using v3_DataObject = DRADEVIO.bt.psa.v3.DataObjectV30;
using v4_DataObject = DRADEVIO.bt.psa.v4.DataObjectV77;
using V23 = DRADEVIO.bt.psa.v2.DataConvertV23;


namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV20.Address
{
    /// <summary>
    /// 個別短縮情報をV77からV20へ変換するクラス
    /// </summary>
    public class CAbbr
    {
        #region "Public method"
        /// <summary>
        /// 個別短縮情報リストを作成する(V77→V20)
        /// </summary>
        /// <param name="sourceList">変換元の情報</param>
        /// <returns>変換先の情報</returns>
        public static v2_DataObject.Device.Address.CAbbrCollection CreateCollection(v4_DataObject.Device.Address.CAbbrCollection sourceList)
        {
            // The whole source collection is converted at each hop, and the collection from the
            // V23→V20 stage is returned.
            return V23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(UnityToUnity.V77toV30.Address.CAbbr.CreateCollection(sourceList)));
        }

        /// <summary>
        /// 個別短縮情報リストを作成する(V77→V20)
        /// </summary>
        /// <param name="sourceList">変換元の情報</param>
        /// <param name="destList">変換先の情報</param>
        /// <param name="intStartIndex">処理対象のデータのIndex</param>
        /// <returns>総数</returns>
        public static int MoveCollection(v4_DataObject.Device.Address.CAbbrCollection sourceList,ref v2_DataObject.Device.Address.CAbbrCollection destList, int intStartIndex)
	    {
            // Both intermediate hops use CreateCollection on the entire source, whatever
            // intStartIndex is. destList and the start index reach only the final MoveCollection,
            // and its count is returned as is.
            return V23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(UnityToUnity.V77toV30.Address.CAbbr.CreateCollection(sourceList)),ref destList,intStartIndex);
	    }

        /// <summary>
        /// 個別短縮情報を作成する(V77→V20)
        /// </summary>
        /// <param name="source">変換元の情報</param>
        /// <param name="dest">変換先の情報</param>
        /// <returns>Address.CAbbr()</returns>
        public static v2_DataObject.Device.Address.CAbbr ConvertItem(v4_DataObject.Device.Address.CAbbr source, ref v2_DataObject.Device.Address.CAbbr dest)
        {
            // Both intermediate targets start as null and are passed by ref, so no caller object
            // is used below the V20 level.
            v2_DataObject_v2.Device.Address.CAbbr v2 = null;
            v3_DataObject.Device.Address.CAbbr v3 = null;

            // The calls run V77→V30 into v3, then V30→V23 into v2, then V23→V20 into the caller's
            // dest.
            return V23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(UnityToUnity.V77toV30.Address.CAbbr.ConvertItem(source, ref v3), ref v2), ref dest);
        }
        #endregion
    }
}
