/*
 * Converts IP filtering settings and their address ranges from V79 to V23 by chaining the V79toV30
 * converter with the V30toV23 converter. No field is mapped here; both methods only route data
 * through the V30 form and return the second step's result.
 */
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.Parameter;
using v2 = DRADEVIO.bt.psa.v2;
using v4 = DRADEVIO.bt.psa.v4;
using v4_Para = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.Parameter;
using v4_Admin = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting;
using v4_Dev = DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using V30DataObject = DRADEVIO.bt.psa.v3.DataObjectV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV23.Admin
{
    /// <summary>
    /// 無商標 変換 V79(CIPFiltering) -> V23(CIPFiltering)
    /// </summary>
    public class CIPFiltering
    {
        /// <summary>
        /// IP Filteringオブジェクト変換
        /// </summary>
        /// <param name="source">IP Filteringオブジェクト</param> 
        /// <param name="dest">入力されたIP Filteringオブジェクト</param>
        /// <returns>変換されたIP Filteringオブジェクト</returns>
        public static v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering ConvertItem(v4_Admin.Network.CIPFiltering source, ref v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // Null V30 placeholder passed by ref to the first step. The caller's dest is passed by
            // ref only to the second step, so that step can fill it or replace it in the caller's
            // variable.
            V30DataObject.Device.AdminSetting.Network.CIPFiltering deleteUni = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(
                V79toV30.Admin.CIPFiltering.ConvertItem(source, ref deleteUni), ref dest);

        }

        public static v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(v4_Para.CFilteringAddressRange sourceList)
        {
            // The range object is converted to its V30 form before the V30toV23 step receives it;
            // no target object is involved.
            return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(
                V79toV30.Admin.CIPFiltering.ConvertList(sourceList));
        }
    }
}
