/*
 * Converts IP filtering settings and their address-range entries from V79 to V20 by passing the
 * data through the V79→V30, V30→V23 and V23→V20 converters in that order. Neither method keeps
 * state, and each result is the value returned by the last step.
 */
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.Parameter;
using DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV20.Admin
{
    /// <summary>
    /// IPフィルタリング情報を変換するクラス
    /// </summary>
    public class CIPFiltering
    {
        /// <summary>
        /// IPフィルタリング情報のデータを変換する（V79→V20）
        /// </summary>
        /// <param name="source">V79IPフィルタリング情報</param>
        /// <param name="dest">V20IPフィルタリング情報</param>
        /// <returns>V20IPフィルタリング情報</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering ConvertItem(DataObjectV79.Device.AdminSetting.Network.CIPFiltering source, ref global::DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // twVar30 and twVar23 start as null and are passed by ref as the destinations of the
            // first and second steps. The chain reads only the returned objects, and the caller's
            // dest is used only by the V23→V20 step.
            global::DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering twVar23 = null;
            global::DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering twVar30 = null;
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(V79toV30.Admin.CIPFiltering.ConvertItem(source, ref twVar30), 
                                                                                                   ref twVar23), ref dest);
        }

        /// <summary>
        /// IPフィルタリング情報：アドレス範囲リストのデータを変換する（V79→V20）
        /// </summary>
        /// <param name="sourceList">V79IPフィルタリング情報：アドレス範囲リスト</param>
        /// <returns>V20IPフィルタリング情報：アドレス範囲リスト</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DataObjectV79.Device.AdminSetting.Network.Parameter.CFilteringAddressRange sourceList)
        {
            // A single address range is converted the same way, one stage at a time, with no
            // destination objects involved.
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(V79toV30.Admin.CIPFiltering.ConvertList(sourceList)));
        }
    }
}
