/*
 * Converts a V40 CIP filtering setting into the V722 one. ConvertItem creates the destination when
 * it is null. For the admission part and the rejection part it copies the enable flag and converts
 * each address range through ConvertList. ConvertList builds a new V722 range from the index,
 * start address and end address.
 */
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V40toV722.Admin
{
    public class CIPFiltering
    {
        public static DataObjectV722.Device.AdminSetting.Network.CIPFiltering ConvertItem(
          DataObjectV40.Device.AdminSetting.Network.CIPFiltering source,
          ref DataObjectV722.Device.AdminSetting.Network.CIPFiltering dest)
        {
            int index = 0;
            if (dest == null)
                dest = new DataObjectV722.Device.AdminSetting.Network.CIPFiltering();
            DataObjectV722.Device.AdminSetting.Network.CIPFiltering cipFiltering = dest;
            CAdmission admission = cipFiltering.Admission;
            admission.IsEnable = source.Admission.IsEnable;
            // Ranges are appended in source order to the lists the destination already holds, and
            // those lists are not cleared first; an empty source list gives num1 = -1, so the loop
            // runs no iterations.
            int num1 = source.Admission.AddressRangeList.Count - 1;
            for (index = 0; index <= num1; ++index)
                admission.AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList[index]));
            CRejection rejection = cipFiltering.Rejection;
            rejection.IsEnable = source.Rejection.IsEnable;
            int num2 = source.Rejection.AddressRangeList.Count - 1;
            for (index = 0; index <= num2; ++index)
                rejection.AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList[index]));
            return dest;
        }

        /// <summary>
        /// Each call returns a new object, so the destination never shares range objects with the
        /// source.
        /// </summary>
        public static CFilteringAddressRange ConvertList(DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            return new CFilteringAddressRange()
            {
                Index = source.Index,
                StartAddress = source.StartAddress,
                EndAddress = source.EndAddress
            };
        }
    }
}
