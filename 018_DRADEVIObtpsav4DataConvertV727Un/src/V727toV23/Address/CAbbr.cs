/*
 * Converts V727 address-book data to V23 in two stages: each method first runs the V727→V30
 * address converter, then feeds its result to the matching V30→V23 converter. The class holds no
 * state, so the V30 intermediate exists only for the duration of one call.
 */
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV30;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV23.Address
{
    public class CAbbr
    {
        /// <summary>
        /// アドレス帳コレクションを作ります。
        /// </summary>
        /// <param name="sourceList">変換元のコレクション</param>
        /// <returns>アドレス情報の配列</returns>
        public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            CreateCollection(v4.DataObjectV727.Device.Address.CAbbrCollection sourceList)
        {
            // No null check is made here; sourceList is converted whole to V30, and that V30
            // collection is converted to V23 and returned.
            return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(v4.DataConvertV727.UnityToUnity.V727toV30.Address.CAbbr.CreateCollection(sourceList));
        }
        /// <summary>
        /// アドレス帳コレクションを移動する。
        /// </summary>
        /// <param name="sourceList">変換元のコレクション</param>
        /// <param name="destList">変換先のコレクション</param>
        /// <param name="intStartIndex">開始インデックス</param>
        /// <returns>次の値</returns>
        public static int MoveCollection(v4.DataObjectV727.Device.Address.CAbbrCollection sourceList, ref v2.DataObjectV23.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // The source becomes a complete V30 collection before the move. destList can be
            // reassigned through ref by the V30→V23 step, and the returned int is that step's
            // result, documented as the next value after intStartIndex.
            return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(v4.DataConvertV727.UnityToUnity.V727toV30.Address.CAbbr.CreateCollection(sourceList), ref destList, intStartIndex);
        }
        /// <summary>
        /// アドレス情報をコピーします。
        /// </summary>
        public static v2.DataObjectV23.Device.Address.CAbbr ConvertItem(v4.DataObjectV727.Device.Address.CAbbr source, ref v2.DataObjectV23.Device.Address.CAbbr dest)
        {
            // No V30 instance is supplied, so the first stage gets a null ref target. Only the
            // caller's dest reaches the second stage.
            v3.DataObjectV30.Device.Address.CAbbr dest30 = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(v4.DataConvertV727.UnityToUnity.V727toV30.Address.CAbbr.ConvertItem(source, ref dest30), ref dest);
        }
    }
}
