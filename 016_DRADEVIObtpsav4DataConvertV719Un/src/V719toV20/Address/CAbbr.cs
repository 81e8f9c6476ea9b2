/*
 * Converts short-address entries from V719 data objects to v2 V20 data objects by chaining three
 * existing converters: V719 to V30, V30 to V23, then V23 to V20. No field mapping is done here.
 * Each method feeds one step's return value into the next, so every value passes through the V30
 * and V23 shapes. Anything an intermediate step does not carry over is gone before the next step
 * sees it.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV20.Address
{
    using sCItem = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr;
    using sCItemCollection = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection;

    using dCItem = DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr;
    using dCItemCollection = DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection;

    using dCItemV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr;
    using dCItemCollectionV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection;

    using dCItemV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr;

    using V719toV30 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV30.Address;

    using V30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address;

    using V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address;

    /// <summary>
    /// 短縮先データのデータ変換を行うクラス
    /// </summary>
    public class CAbbr
    {
        #region 移送（CCreateCollection、CConvertItem)
        /// <summary>
        /// 移送用Collection生成
        /// </summary>
        /// <param name="sourceList">変換元Collection</param>
        /// <returns>変換後Collection</returns>
        public static dCItemCollection CreateCollection(sCItemCollection sourceList)
        {
            // The calls run innermost first: the V719 collection becomes a V30 collection, that
            // becomes a V23 collection, and the V23 collection is turned into the returned V20
            // collection.
            return V23toV20.CAbbr.CreateCollection(V30toV23.CAbbr.CreateCollection(V719toV30.CAbbr.CreateCollection(sourceList)));
        }
        /// <summary>
        /// 移送先Collectionを生成し、移送元から移送先へ変換しながらコピーして、コピーした件数を戻ります。
        /// </summary>
        /// <param name="sourceList">移送元Collection</param>
        /// <param name="destList">移送先Collection</param>
        /// <param name="intStartIndex">コピーを開始する位置（0からスタート）</param>
        /// <returns>コピーした件数</returns>
        public static int MoveCollection(sCItemCollection sourceList, ref dCItemCollection destList, int intStartIndex)
        {
            // Only the last step uses MoveCollection. The first two steps still build whole
            // intermediate collections from the entire source, because intStartIndex never reaches
            // them. The returned count is whatever the V23-to-V20 MoveCollection reports for
            // copying into destList.
            return V23toV20.CAbbr.MoveCollection(V30toV23.CAbbr.CreateCollection(V719toV30.CAbbr.CreateCollection(sourceList)), ref destList, intStartIndex);
        }
        /// <summary>
        /// 個別データクラス移送
        /// </summary>
        /// <param name="source">変換元クラス</param>
        /// <param name="dest">変換先クラス</param>
        /// <returns>変換後クラス</returns>
        public static dCItem ConvertItem(sCItem source, ref dCItem dest)
        {
            // Both locals start as null and exist only to be passed by ref to the two intermediate
            // steps. Their values after the calls are not read, because each step's return value
            // is what moves forward.
            dCItemV23 tempV23 = null;
            dCItemV30 tempV30 = null;
            // Only the caller's dest reaches the final step by ref, so it is the only destination
            // the caller can see through this call.
            return V23toV20.CAbbr.ConvertItem(V30toV23.CAbbr.ConvertItem(V719toV30.CAbbr.ConvertItem(source, ref tempV30), ref tempV23), ref dest);
        }
        #endregion
    }
}
