/*
 * Converts V727 IP address filtering settings and address-range lists to V23 by passing them
 * through the V727→V30 converter and then the V30→V23 converter.
 */
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV30;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV23.Admin
{
    public class CIPFiltering
    {
        /// <summary>
        /// IPアドレスフィルタリングの設定をコピーします。
        /// </summary>
        public static v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering ConvertItem(
            v4.DataObjectV727.Device.AdminSetting.Network.CIPFiltering source,
            ref v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // dest30 starts null and is not read afterwards; the first stage's return value is
            // handed to the second stage together with the caller's dest.
            v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering dest30 = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(v4.DataConvertV727.UnityToUnity.V727toV30.Admin.CIPFiltering.ConvertItem(source, ref dest30), ref dest);
        }
        /// <summary>
        /// 配列をコピーします。
        /// </summary>
        public static v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(
            v4.DataObjectV727.Device.AdminSetting.Network.Parameter.CFilteringAddressRange sourceList)
        {
            // Range-list conversion takes no destination argument: each stage returns a list that
            // becomes the next stage's input.
            return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(v4.DataConvertV727.UnityToUnity.V727toV30.Admin.CIPFiltering.ConvertList(sourceList));
        }
    }
}
