/*
 * Converts IP address filtering data from V30 down to V20, passing each value through the V30toV23
 * converter and then the V23toV20 converter of the same name. ConvertItem handles the whole
 * filtering object and writes to a ref destination. ConvertList handles the filtering address
 * range object and returns the converted result.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV20.Admin
{
    /// <summary>
    /// IPアドレスフィルタリングをV2.0の構造に変換する
    /// </summary>
    public class CIPFiltering
    {
        /// <summary>
        /// IPアドレスフィルタリング情報をV2.0の構造に変換する
        /// </summary>
        /// <param name="source">取得データ(入力)</param>
        /// <param name="dest">IPアドレスフィルタリング情報(出力)</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // Starts null and is passed by ref to the first hop only because its signature
            // requires it; the chain continues with that hop's return value.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering sourceWork = null;

            // The caller's ref dest reaches only the V23toV20 step, so the caller sees whatever
            // that step assigns to it.
            return
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(
                            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(
                                source, ref sourceWork), ref dest);
        }

        /// <summary>
        /// IPアドレスフィルタリング範囲コレクションをV2.0の構造に変換する
        /// </summary>
        /// <param name="sourceList">取得データ(入力)</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange sourceList)
        {
            // There is no destination parameter: the return value of the V23toV20 step is the only
            // output.
            return
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(
                            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList));
        }
    }
}
