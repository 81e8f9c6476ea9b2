using System;

using DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V20toV722.Admin
{
    /// <summary>
    /// IP Filtering convert class
    /// </summary>
    public class CIPFiltering
    {
        /// <summary>
        /// Convert CIPfiltering v2.0 to v7.22
        /// </summary>
        /// <param name="source">source object( CIPfiltering v2.0 )</param>
        /// <param name="dest">destinate object( CIPfiltering v7.22 )</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // The intermediate v2.3 and v3.0 filters are kept local, and only dest goes back to
            // the caller by ref.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering destV23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering destV30 = null;

            // Converts through v2.3 and v3.0 before the v7.22 step. The steps must run in this
            // order.
            return V30toV722.Admin.CIPFiltering.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, ref destV23), ref destV30), ref dest);
        }

        /// <summary>
        /// Convert CFilteringAddressRange v2.0 to v7.22
        /// </summary>
        /// <param name="source">source object( CFilteringAddressRange v2.0 )</param>
        /// <returns>CFilteringAddressRange v7.22 object</returns>
        public static CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // Each range goes through the same three steps, v2.0 to v2.3 to v3.0 to v7.22.
            return V30toV722.Admin.CIPFiltering.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)));
        }
    }
}
