/*
 * Maps v2.0 IP filtering settings onto the IPv6 admission and rejection parts of a v7.22 filtering
 * object. Unlike the chained converters beside it, this copies the data directly. ConvertItem
 * copies each enable flag and appends every address range, each built by ConvertList.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V20toV722.Admin
{
    /// <summary>
    /// IPv6 Filtering convert class
    /// </summary>
    public class CIPv6Filtering
    {
        /// <summary>
        /// Convert CIPfiltering v2.0 to v7.22
        /// </summary>
        /// <param name="source">source object( CIPfiltering v2.0 )</param>
        /// <param name="dest">destinate object( CIPfiltering v7.22 )</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // Because dest is passed by ref, the object created here also replaces the caller's
            // null variable.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Network.CIPFiltering();
            }

            //filter_mode
            dest.IPv6Admission.IsEnable = source.Admission.IsEnable;

            // Ranges are appended, not replaced. A reused dest holding 2 ranges plus a source with
            // 3 ends up with 5. An empty source list adds nothing.
            for (int index = 0; index <= source.Admission.AddressRangeList.Count-1; index++)
            {
                dest.IPv6Admission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[index]));
            }

            dest.IPv6Rejection.IsEnable = source.Rejection.IsEnable;

            for (int index = 0; index <= source.Rejection.AddressRangeList.Count-1; index++)
            {
                dest.IPv6Rejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[index]));
            }

            return dest;
        }

        /// <summary>
        /// Convert CFilteringAddressRange v2.0 to v7.22
        /// </summary>
        /// <param name="source">source object( CFilteringAddressRange v2.0 )</param>
        /// <returns>CFilteringAddressRange v7.22 object</returns>
        public static CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // Each call builds a new range object. The index is copied unchanged, not renumbered.
            CFilteringAddressRange dest = new CFilteringAddressRange();

            dest.Index        = source.Index;
            dest.StartAddress = source.StartAddress;
            dest.EndAddress   = source.EndAddress;

            return dest;
        }
    }
}
