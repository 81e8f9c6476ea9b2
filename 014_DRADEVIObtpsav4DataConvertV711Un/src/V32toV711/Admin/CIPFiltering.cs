/*
 * Copies the IP address filtering settings of a v32 device into the v711 form, creating the
 * destination when none is passed. ConvertItem sets the enable flag of both the admission part and
 * the rejection part. It then runs each address range of both parts through ConvertList, which
 * builds a new v711 range from the index and the start and end addresses.
 */
using v32 = DRADEVIO.bt.psa.v3.DataObjectV32;
using v711 = DRADEVIO.bt.psa.v4.DataObjectV711;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V32toV711.Admin
{
    public class CIPFiltering
    {
        public static v711.Device.AdminSetting.Network.CIPFiltering ConvertItem(v32.Device.AdminSetting.Network.CIPFiltering source, ref v711.Device.AdminSetting.Network.CIPFiltering dest)
        {
            int loop = 0;
            if (dest == null)
            {
                dest = new v711.Device.AdminSetting.Network.CIPFiltering();
            }

            v711.Device.AdminSetting.Network.CIPFiltering oriProtocol = dest;
            //IPアドレスフィルタリング(Admission)
            v711.Device.AdminSetting.Network.Parameter.CAdmission oriAdmission = oriProtocol.Admission;
            oriAdmission.IsEnable = source.Admission.IsEnable;
            // Converted ranges are appended after any ranges the destination admission list
            // already holds, because the list is not cleared first; a reused destination keeps its
            // old entries ahead of the new ones.
            for (loop = 0; loop <= source.Admission.AddressRangeList.Count - 1; loop++)
            {
                oriAdmission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[loop]));
            }

            //IPアドレスフィルタリング(Rejection)
            v711.Device.AdminSetting.Network.Parameter.CRejection oriRejection = oriProtocol.Rejection;
            oriRejection.IsEnable = source.Rejection.IsEnable;
            // The rejection ranges are appended in the same way as the admission ranges.
            for (loop = 0; loop <= source.Rejection.AddressRangeList.Count - 1; loop++)
            {
                oriRejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[loop]));
            }

            return dest;
        }
        public static v711.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(v32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            v711.Device.AdminSetting.Network.Parameter.CFilteringAddressRange items = new v711.Device.AdminSetting.Network.Parameter.CFilteringAddressRange();
            items.Index = source.Index;
            items.StartAddress = source.StartAddress;
            items.EndAddress = source.EndAddress;
            return items;
        }
    }
}
