/*
 * Converts IP filtering settings from the V2.0 object model to V5.0 by chaining three existing
 * single-step converters: V2.0 to V2.3, V2.3 to V3.0, and V3.0 to V5.0. The return value of each
 * step is the input of the next. The intermediate objects live only inside each method.
 * ConvertItem hands the caller's dest, by ref, to the last step only. ConvertList runs the same
 * chain for the address-range data, without destination objects.
 */
using DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V20toV50.Admin
{
    /// <summary>
    /// IPフィルタリング管理データクラス
    /// V2.0のオブジェクトをV5.0のオブジェクトへ変換する。
    /// </summary>
    public class CIPFiltering
    {
        /// <summary>
        /// IPフィルタリング管理を変換する。
        /// </summary>
        /// <param name="source">IPフィルタリング管理</param>
        /// <param name="dest">変換結果の格納先オブジェクト</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // Holds the ref destination for the V2.0 to V2.3 step. It is never read afterwards;
            // only that step's return value flows on.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering objV23 = null;
            // Holds the ref destination for the V2.3 to V3.0 step. It stays local, like objV23.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering objV30 = null;
            // The innermost call runs first, so the order is V2.0 to V2.3, then V2.3 to V3.0, then
            // V3.0 to V5.0. Because dest is passed by ref to the final step, the caller's variable
            // may be replaced by that step.
            return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(
                        source,
                        ref objV23),
                        ref objV30),
                        ref dest);
        }

        /// <summary>
        /// IPフィルタリング管理(IPアドレスの範囲)を変換する。
        /// </summary>
        /// <param name="source">IPフィルタリング管理(IPアドレスの範囲)</param>
        /// <returns>変換結果</returns>
        public static CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // The same three steps as ConvertItem, run innermost first. Each returns a new range
            // object for the next step, so no destination variables are needed.
            return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(
                    DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(
                    source)));
        }
    }
}
