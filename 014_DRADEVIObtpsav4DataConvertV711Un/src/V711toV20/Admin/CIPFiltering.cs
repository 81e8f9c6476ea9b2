/*
 * Converts IPv4 filtering settings from V711 to V20 by running the V711-to-V30, V30-to-V23 and
 * V23-to-V20 filtering converters in turn. One method handles a whole filtering object and the
 * other handles a single address range.
 */
using V30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV20.Admin
{
    public class CIPFiltering
    {
        public static v2.DataObject.Device.AdminSetting.Network.CIPFiltering ConvertItem(
          v4.DataObjectV711.Device.AdminSetting.Network.CIPFiltering source, ref v2.DataObject.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // Null intermediates go by ref into the first two steps, and the V23-to-V20 step
            // writes into the caller's dest.
            v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering V23IPFiltering = null;
            v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering V30IPFiltering = null;
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(V30toV23.Admin.CIPFiltering.ConvertItem(V711toV30.Admin.CIPFiltering.ConvertItem(source, ref V30IPFiltering), ref V23IPFiltering), ref dest);
        }

        public static v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(
          v4.DataObjectV711.Device.AdminSetting.Network.Parameter.CFilteringAddressRange sourceList)
        {
            // Takes and returns one address range object, with the three steps applied innermost
            // first.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(V30toV23.Admin.CIPFiltering.ConvertList(V711toV30.Admin.CIPFiltering.ConvertList(sourceList)));
        }
    }
}
