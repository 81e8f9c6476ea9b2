/*
 * Converts v2 abbreviated-address data to the v77 model through the V20toV23 and V23toV30
 * converters and then the V30toV77 converter. CreateCollection returns a whole converted
 * collection. MoveCollection converts the list the same way and then merges it into an existing
 * v77 destination from a start index. ConvertItem handles one entry. Each method only composes the
 * chained steps, and no fields are mapped in this class.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V20toV77.Address
{
    /// <summary>短縮先情報変換クラス</summary>
    public class CAbbr
    {
        /// <summary>
        /// アドレスのリストを変換する
        /// </summary>
        /// <param name="sourceList">原本</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbrCollection _rtValue = default(DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbrCollection);

            // アドレスのリストを変換
            _rtValue = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)));

            return _rtValue;
        }

        /// <summary>
        /// 短縮先情報を移行用コレクション(連絡個数)へ変換する
        /// </summary>
        /// <param name="sourceList">原本</param>
        /// <param name="destList">移行先(参照)</param>
        /// <param name="intStartIndex">開始Index(adminモードからの最大値)</param>
        /// <returns>移行件数</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // The first two stages use CreateCollection to build a full v30 collection; only the
            // final V30toV77 stage moves entries into destList starting at intStartIndex, and it
            // reports the count that is returned.
            int _rtValue = default(int);

            // アドレスのリストを変換
            _rtValue = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), ref destList, intStartIndex);

            return _rtValue;
        }

        /// <summary>
        /// 短縮先を変換する
        /// </summary>
        /// <param name="source">原本</param>
        /// <param name="dest">変換後</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbr dest)
        {
            // The v23 step runs as its own statement before the v30 and v77 steps, but the order
            // of conversion is the same as in the other methods.
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbr _rtValue = default(DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbr);
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr _oAbbr30= default(DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr);
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr _oAbbr23 = default(DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr);

            // _oAbbr23 is both passed by ref and assigned from the return, so it ends up holding
            // the returned v23 object whichever way the converter delivers it.
            _oAbbr23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, ref _oAbbr23);

            // 短縮先を変換
            _rtValue = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(_oAbbr23, ref _oAbbr30), ref dest);

            return _rtValue;
        }
    }
}
