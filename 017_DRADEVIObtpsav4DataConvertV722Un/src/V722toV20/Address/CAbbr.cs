/*
 * Converts address book entries from the V7.22 data objects down to the V2.0 ones by chaining
 * three existing converters in a fixed order: V7.22 to V3.0, V3.0 to V2.3, then V2.3 to V2.0. The
 * class holds no fields, so each call depends only on its arguments, and the result carries
 * whatever each stage keeps or drops.
 */
using V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V722toV20.Address
{
    public class CAbbr
    {
        #region データ変換

        /// <summary>
        /// アドレス帳リストを作成
        /// </summary>
        /// <param name="sourceList">変換もと</param>
        /// <returns>アドレス情報コレクション</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
            CreateCollection(
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address.CAbbrCollection sourceList)
        {
            // The innermost call runs first: the V7.22 list becomes a V3.0 list, then a V2.3 list,
            // and the last stage builds the V2.0 collection that is returned.
            return V23toV20.Address.CAbbr.CreateCollection(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(V722toV30.Address.CAbbr.CreateCollection(sourceList)));
        }

        /// <summary>
        /// アドレス帳情報リストを移動
        /// </summary>
        /// <param name="sourceList">移動元</param>
        /// <param name="destList">移動先</param>
        /// <param name="intStartIndex">移動範囲の開始位置</param>
        /// <returns>移動した件数</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address.CAbbrCollection sourceList,
           ref DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // The whole source list is converted to V2.3 before the move step runs, so
            // intStartIndex is applied to that converted V2.3 list, and the count returned is what
            // the V2.3-to-V2.0 move reports.
            return V23toV20.Address.CAbbr.MoveCollection(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(V722toV30.Address.CAbbr.CreateCollection(sourceList)), ref destList, intStartIndex);
        }

        /// <summary>
        /// アドレス帳情報を変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換対象</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
            ConvertItem(
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address.CAbbr source,
            ref DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr dest)
        {
            // These intermediates start as null and go by ref to the first two stages as their
            // targets; they are local, so only dest, handed by ref to the final V2.3-to-V2.0 step,
            // can change for the caller.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr v23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr v30 = null;
            return V23toV20.Address.CAbbr.ConvertItem(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(V722toV30.Address.CAbbr.ConvertItem(source, ref v30), ref v23), ref dest);
        }
        #endregion
    }
}
