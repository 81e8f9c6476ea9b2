/*
 * Converts abbreviated address-book entries from the V30 structure down to V20 by way of V23. The
 * V30toV23 CAbbr converter runs first, and its result is passed directly into the V23toV20 CAbbr
 * converter. CreateCollection builds a new V20 collection. MoveCollection copies into a collection
 * the caller supplies, starting at a given index. ConvertItem converts one entry into a ref
 * destination.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV20.Address
{
    /// <summary>
    /// アドレスブック.アドレス帳短縮をV2.0の構造に変換する
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// V3.xのコレクションからの変換
        /// </summary>
        /// <param name="sourceList">コレクション</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection CreateCollection(
                                DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection sourceList)
        {
            // The inner call runs first; the V23 collection it returns exists only as an argument
            // and is not kept.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(
                            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList));
        }

        /// <summary>
        /// V3.xのコレクションの複製
        /// </summary>
        /// <param name="sourceList">コレクション</param>
        /// <param name="destList">出力コレクション</param>
        /// <param name="intStartIndex">出力先コレクション開始位置</param>
        /// <returns>結果</returns>
        public static int MoveCollection(
                    DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection sourceList,
                    ref DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection destList,
                    int intStartIndex)
        {
            // The V23 collection is always built fresh from sourceList; destList and intStartIndex
            // apply only to the V23toV20 step, whose int result is returned.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(
                            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList),
                            ref destList,
                            intStartIndex);
        }

        /// <summary>
        /// アドレスブックをV2.0の構造に変換する
        /// </summary>
        /// <param name="source">アドレス帳情報クラス</param>
        /// <param name="dest">アドレス帳情報クラス</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr ConvertItem(
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr source,
            ref DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr dest)
        {
            // Null V23 working variable required by the ref parameter of the first hop; the method
            // forwards that hop's return value, not this variable.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr sourceWork = null;

            // The caller's ref dest goes only to the V23toV20 step, so that step decides whether
            // the caller's variable is filled or replaced.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, ref sourceWork), ref dest);
        }

    }
}
