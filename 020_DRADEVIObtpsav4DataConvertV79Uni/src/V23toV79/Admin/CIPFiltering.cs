/*
 * Converts V23 IP filtering settings and filtering address ranges to V79 by running the V23 to V30
 * converter and handing its result to the V30 to V79 converter.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V23toV79.Admin
{
    public class CIPFiltering
    {
        public static v4.DataObjectV79.Device.AdminSetting.Network.CIPFiltering ConvertItem(v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering source, ref v4.DataObjectV79.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // objV30 starts null and goes by ref to the first stage, but the second stage receives
            // the first stage's returned value, not this local.
            v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering objV30 = null;
            return v4.DataConvertV79.UnityToUnity.V30toV79.Admin.CIPFiltering.ConvertItem(
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, ref objV30),
                ref dest);
        }

        public static v4.DataObjectV79.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // Address ranges need no destination at either stage, because each stage returns its
            // own object.
            return v4.DataConvertV79.UnityToUnity.V30toV79.Admin.CIPFiltering.ConvertList(
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source));
        }
    }
}
