using DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network;
using System;
using System.Collections.Generic;
using System.Linq;
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV79.Admin
{
    /// <summary>
    /// Class that converts CIPFiltering of network setting.
    /// </summary>
    public class CIPFiltering
    {
        /// <summary>
        /// Method that copies property value.
        /// </summary>
        /// <param name="source">Copy source</param>
        /// <param name="dest">Copy destination</param>
        /// <returns>the Conversion result</returns>
        public static DataObjectV79.Device.AdminSetting.Network.CIPFiltering ConvertItem(DataObjectV34.Device.AdminSetting.Network.CIPFiltering source, ref DataObjectV79.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // Appends the version 34 admission and rejection ranges to the lists already held by
            // dest, so a reused dest keeps its existing entries.
            int intIndex = 0;

            if (dest == null)
            {
                dest = new DataObjectV79.Device.AdminSetting.Network.CIPFiltering();
            }

            DataObjectV79.Device.AdminSetting.Network.CIPFiltering ipf = dest;


            // Admission and Rejection are read from dest without a null check, so the version 79
            // object must create them itself.
            DataObjectV79.Device.AdminSetting.Network.Parameter.CAdmission dstAdmission = ipf.Admission;
            dstAdmission.IsEnable = source.Admission.IsEnable;

            // Acquisition of a List of IP address
            int intDstADMCount = source.Admission.AddressRangeList.Count - 1;
            // Walks the source ranges in order so the destination lists keep the same sequence; an
            // empty source list adds nothing.
            for (intIndex = 0; intIndex <= intDstADMCount; intIndex++)
            {
                DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange src = source.Admission.AddressRangeList[intIndex];

                dstAdmission.AddressRangeList.Add(ConvertList(src));
            }

            // Rejection is handled the same way as admission, with its own enable flag and range
            // list.
            DataObjectV79.Device.AdminSetting.Network.Parameter.CRejection dstRejection = ipf.Rejection;
            dstRejection.IsEnable = source.Rejection.IsEnable;

            // Acquisition of a List of IP address
            int intDstREJCount = source.Rejection.AddressRangeList.Count - 1;
            for (intIndex = 0; intIndex <= intDstREJCount; intIndex++)
            {
                DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange src = source.Rejection.AddressRangeList[intIndex];

                dstRejection.AddressRangeList.Add(ConvertList(src));
            }

            return dest;
        }

        /// <summary>
        /// Method of copying CFilteringAddressRangeList of Admission and Rejection from v34 to v79!
        /// </summary>
        /// <param name="source">Copy source</param>
        /// <returns>the Conversion result</returns>
        public static CFilteringAddressRange ConvertList(DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // Index and both addresses are copied as they are, with no range or ordering check
            // between start and end.
            CFilteringAddressRange dest = new CFilteringAddressRange()
           {
               Index = source.Index,
               StartAddress = source.StartAddress,
               EndAddress = source.EndAddress,
           };

            return dest;
        }
    }
}
