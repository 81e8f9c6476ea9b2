/*
 * Maps the IPv6 admission and rejection rules of a V711 filtering object onto the admission and
 * rejection parts of a new V23 filtering object, then converts that to V20 with the V23-to-V20
 * filtering converter. Unlike the other converters here, it skips the V30 step and copies fields
 * by hand. Each range becomes a new V23 range with the same index, start and end address.
 */
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Network.Parameter;
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV20.Admin
{
    public class CIPv6Filtering
    {

        public static v2.DataObject.Device.AdminSetting.Network.CIPFiltering ConvertItem(v4.DataObjectV711.Device.AdminSetting.Network.CIPFiltering source, ref v2.DataObject.Device.AdminSetting.Network.CIPFiltering dest)
        {
            int i = 0;
            v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering IPFilter = new v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering();
            // IPv4Filter is a second name for the same object as IPFilter, so ranges added through
            // it are part of the object passed to the final step.
            v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering IPv4Filter = IPFilter;
            // Admission is read from the new object and not created here, so it must already be
            // set when the V23 filtering object is constructed.
            v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CAdmission Admission = IPv4Filter.Admission;
            Admission.IsEnable = source.IPv6Admission.IsEnable;

            // Appends ranges in source order; an empty source list leaves the V23 admission list
            // as it was built.
            for (i = 0; i <= source.IPv6Admission.AddressRangeList.Count - 1; i++)
            {
                Admission.AddressRangeList.Add(ConvertList(source.IPv6Admission.AddressRangeList[i]));
            }
            // Rejection is filled the same way as Admission, from the IPv6 rejection rule of the
            // source.
            v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CRejection Rejection = IPv4Filter.Rejection;
            Rejection.IsEnable = source.IPv6Rejection.IsEnable;

            for (i = 0; i <= source.IPv6Rejection.AddressRangeList.Count - 1; i++)
            {
                Rejection.AddressRangeList.Add(ConvertList(source.IPv6Rejection.AddressRangeList[i]));
            }

            // Only the filled V23 object and the caller's dest reach the V23-to-V20 converter.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(IPFilter, ref dest);

        }
        /// <summary>
        /// Copies index, start and end address into a fresh V23 range with no change of format, so
        /// an address keeps the exact value it had in V711.
        /// </summary>
        public static v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(
           v4.DataObjectV711.Device.AdminSetting.Network.Parameter.CFilteringAddressRange sourceList)
        {
            v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange destList = new v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange();
            destList.Index = sourceList.Index;
            destList.StartAddress = sourceList.StartAddress;
            destList.EndAddress = sourceList.EndAddress;
            return destList;
        }
    }
}
