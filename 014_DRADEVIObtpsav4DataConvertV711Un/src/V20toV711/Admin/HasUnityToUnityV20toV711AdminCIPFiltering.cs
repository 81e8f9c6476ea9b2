/*
 * Upgrades v2 IP filtering settings to V711. CIPFiltering passes items and address ranges through
 * the V20toV23, V23toV30 and V30toV711 converters in turn. CIPv6Filtering maps directly instead.
 * It fills the IPv6 admission and rejection parts of a V711 filtering object from the source's
 * admission and rejection lists, converting each range with its own ConvertList.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V20toV711.Admin
{
    public class CIPFiltering
    {
        public static v4.DataObjectV711.Device.AdminSetting.Network.CIPFiltering ConvertItem(v2.DataObject.Device.AdminSetting.Network.CIPFiltering source, ref v4.DataObjectV711.Device.AdminSetting.Network.CIPFiltering dest)
        {
            v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering _v2Object = null;
            v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering _v3Object = null;
            return v4.DataConvertV711.UnityToUnity.V30toV711.Admin.CIPFiltering.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, ref _v2Object), ref _v3Object), ref dest);
        }
        public static v4.DataObjectV711.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            return v4.DataConvertV711.UnityToUnity.V30toV711.Admin.CIPFiltering.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)));
        }
    }

    public class CIPv6Filtering
    {
        public static v4.DataObjectV711.Device.AdminSetting.Network.CIPFiltering ConvertItem(v2.DataObject.Device.AdminSetting.Network.CIPFiltering source, ref v4.DataObjectV711.Device.AdminSetting.Network.CIPFiltering dest)
        {
            int i = 0;

            // A null dest is replaced by a new object, and the ref parameter hands that object
            // back to the caller.
            if (dest == null)
            {
                dest = new v4.DataObjectV711.Device.AdminSetting.Network.CIPFiltering();
            }

            var dest2 = dest;
            // IPv6Admission is read from dest and updated in place, so it must already be non-null
            // on that object. The same holds for IPv6Rejection below.
            var admission = dest2.IPv6Admission;
            admission.IsEnable = source.Admission.IsEnable;
            // Ranges are appended, not replaced. Entries already in dest stay, so converting into
            // the same dest twice lists each range twice. An empty source list adds nothing, and
            // only IsEnable is copied.
            for (i = 0; i <= (source.Admission.AddressRangeList.Count - 1); i++)
            {
                admission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[i]));
            }

            var rejection = dest2.IPv6Rejection;
            rejection.IsEnable = source.Rejection.IsEnable;
            for (i = 0; i <= (source.Rejection.AddressRangeList.Count - 1); i++)
            {
                rejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[i]));
            }
            return dest;
        }
        public static v4.DataObjectV711.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // Copies only Index and the start and end addresses into a new V711 range object.
            var dest = new v4.DataObjectV711.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            {
                Index = source.Index, StartAddress = source.StartAddress, EndAddress = source.EndAddress
            };

            return dest;
        }
    }
}
