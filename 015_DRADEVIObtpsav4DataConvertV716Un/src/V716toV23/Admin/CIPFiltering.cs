/*
 * Converts IP filtering settings and their address-range lists from V716 to V23. Each method
 * chains the V716-to-V30 converter into the V30-to-V23 converter for the same type and returns the
 * second result, keeping no state between calls.
 */
using _V716 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Network;
using _V716Param = DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Network.Parameter;

using _V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network;
using _V30Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter;

using _V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network;
using _V23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV23.Admin
{
    using _V30CIPFiltering = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering;
    /// <summary>
    /// クラス名：CIPFiltering
    /// クラス説明：DataObjectV716.CIPFilteringからDataObjectV23.CIPFilteringへの変換を行う
    /// 更新履歴：
    ///     2017.04.25  新規作成
    ///     Ver7.1.0 対応
    /// </summary>
    public class CIPFiltering
    {
        /// <summary>
        /// メソッド名：ConvertItem
        /// メソッド説明：更新版から更新版への変換を行う
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static _V23.CIPFiltering ConvertItem(_V716.CIPFiltering source, ref _V23.CIPFiltering dest)
        {
            // This starts null so the first hop supplies the V30 intermediate through the ref
            // argument; the caller's dest takes no part until the second hop.
            _V30CIPFiltering v30 = null;
            _V30CIPFiltering v30Casted = V716toV30.Admin.CIPFiltering.ConvertItem(source, ref v30);
            // dest is passed by ref, so any object the V30-to-V23 converter assigns to it also
            // reaches the caller's variable.
            _V23.CIPFiltering v23 = v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(v30Casted, ref dest);
            return v23;
        }

        /// <summary>
        /// メソッド名：ConvertList
        /// メソッド説明：更新版から更新版への変換を行う
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static _V23Param.CFilteringAddressRange ConvertList(_V716Param.CFilteringAddressRange sourceList)
        {
            // Address ranges take no dest object. Each hop returns its own result list, and only
            // the V23 one is kept.
            _V30Param.CFilteringAddressRange v30 = V716toV30.Admin.CIPFiltering.ConvertList(sourceList);
            _V23Param.CFilteringAddressRange v23 = v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(v30);
            return v23;
        }
    }
}
