/*
 * Converts V23 abbreviated address entries and collections to V727 in two steps. The v3
 * DataConvertV30 converter first produces V30 objects. This assembly's V30toV727 CAbbr then turns
 * those into V727. The inner call runs first, and its V30 result is never returned to the caller.
 */
using Source = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address;
using Dest = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V23toV727.Address
{
    public class CAbbr
    {
        /// <summary>
        /// CAbbrCollectionをV23からV727へ変換する
        /// </summary>
        /// <param name="sourceList">変換前データ</param>
        /// <returns>変換後データ</returns>
        public static Dest.CAbbrCollection CreateCollection(Source.CAbbrCollection sourceList)
        {
            // The V30 collection exists only as the argument passed between the two calls.
            return UnityToUnity.V30toV727.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList));
        }

        /// <summary>
        /// CAbbrCollectionをV23からV727へ変換して、対象配列に指定位置からコピーする
        /// </summary>
        /// <param name="sourceList">変換前データ</param>
        /// <param name="destList">変換後データ</param>
        /// <param name="intStartIndex">コピー対象配列の開始位置</param>
        /// <returns>変換したデータ数</returns>
        public static int MoveCollection(Source.CAbbrCollection sourceList, ref Dest.CAbbrCollection destList, int intStartIndex)
        {
            // The source is first turned into a whole V30 collection with CreateCollection, and
            // only then moved into destList starting at intStartIndex. The returned count comes
            // from the V30-to-V727 move, not from the first step.
            return UnityToUnity.V30toV727.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList), ref destList, intStartIndex);
        }

        /// <summary>
        /// CAbbrをV23からV727へ変換する
        /// </summary>
        /// <param name="source">変換前データ</param>
        /// <param name="dest">変換後データ</param>
        /// <returns>変換後データ</returns>
        public static Dest.CAbbr ConvertItem(Source.CAbbr source, ref Dest.CAbbr dest)
        {
            // A null scratch target for the V23-to-V30 step. Whatever it receives is discarded,
            // and only the caller's dest goes to the V727 step.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr destV30 = null;
            return UnityToUnity.V30toV727.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, ref destV30), ref dest);
        }
    }
}
