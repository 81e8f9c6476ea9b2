/*
 * Forwards IP filtering conversions from V23 to V30 unchanged to the v3 library converter, giving
 * callers in the V79 namespace the V30 result types.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V23toV30.Admin
{
    public class CIPFiltering
    {
        public static v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering ConvertItem(v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering source, ref v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // CIPフィルタリングをV30へ変換
            return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, ref dest);
        }

        public static v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // Unlike ConvertItem, the address-range conversion takes no destination and simply
            // returns whatever object the v3 converter builds.
            return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source);
        }
    }
}
