/*
 * Copies an IP filtering setting from the V40 data object into the V716 one. ConvertItem sets the
 * enable flag of the admission and rejection sections. For each source entry it appends one
 * converted address range, built by ConvertList.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V40toV716.Admin
{
    public class CIPFiltering
    {
        /// <summary>
        /// dest is passed by ref, so when it is null the newly created object reaches the caller
        /// through the argument as well as through the return value.
        /// </summary>
        public static DataObjectV716.Device.AdminSetting.Network.CIPFiltering ConvertItem(DataObjectV40.Device.AdminSetting.Network.CIPFiltering source, ref DataObjectV716.Device.AdminSetting.Network.CIPFiltering dest)
        {
            int no =0;

            if (dest == null)
            {
                dest = new DataObjectV716.Device.AdminSetting.Network.CIPFiltering();
            }

            DataObjectV716.Device.AdminSetting.Network.CIPFiltering oIPFiltering = dest;
            oIPFiltering.Admission.IsEnable = source.Admission.IsEnable;
            // Ranges are appended, not replaced: a dest that already holds 2 ranges, given a
            // source with 3, ends with 5.
            for (no = 0; no <= source.Admission.AddressRangeList.Count - 1; no++)
            {
                oIPFiltering.Admission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[no]));
            }
            oIPFiltering.Rejection.IsEnable = source.Rejection.IsEnable;
            for (no = 0; no <= source.Rejection.AddressRangeList.Count - 1; no++)
            {
                oIPFiltering.Rejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[no]));
            }

            return dest;
        }

        public static CFilteringAddressRange ConvertList(DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            CFilteringAddressRange oFilteringAddressRange = new CFilteringAddressRange();
            oFilteringAddressRange.Index = source.Index;
            oFilteringAddressRange.StartAddress = source.StartAddress;
            oFilteringAddressRange.EndAddress = source.EndAddress;
            return oFilteringAddressRange;
        }
    }
}
