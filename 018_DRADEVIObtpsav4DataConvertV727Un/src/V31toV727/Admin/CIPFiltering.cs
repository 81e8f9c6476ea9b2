/*
 * Copies IP filtering settings from a V31 data object into a V727 one. ConvertItem creates the
 * destination when it is null and then fills its Admission and Rejection sections in the same way.
 * For each section it copies the enable flag and appends every source address range, in order,
 * through ConvertList. ConvertList builds a new range object from the index, start address and end
 * address. Ranges are appended rather than replacing the lists, so ranges already held by a reused
 * destination stay in front of the new ones.
 */
using DataObjectV3_V31 = DRADEVIO.bt.psa.v3.DataObjectV31;
using DataObjectV4_V727 = DRADEVIO.bt.psa.v4.DataObjectV727;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V31toV727.Admin
{
    public class CIPFiltering
    {
        public static DataObjectV4_V727.Device.AdminSetting.Network.CIPFiltering ConvertItem(DataObjectV3_V31.Device.AdminSetting.Network.CIPFiltering source, ref DataObjectV4_V727.Device.AdminSetting.Network.CIPFiltering dest)
        {
            int i = 0;

            if (dest == null)
            {
                dest = new DataObjectV4_V727.Device.AdminSetting.Network.CIPFiltering();
            }

            DataObjectV4_V727.Device.AdminSetting.Network.CIPFiltering rDest = dest;

            {
                // Admission is written in place on the destination, so the destination's
                // constructor or its caller must supply it. The loop runs zero times for an empty
                // source list.
                DataObjectV4_V727.Device.AdminSetting.Network.Parameter.CAdmission objDest = rDest.Admission;
                objDest.IsEnable = source.Admission.IsEnable;
                for (i = 0; i <= source.Admission.AddressRangeList.Count - 1; i++)
                {
                    objDest.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[i]));
                }
            }

            {
                // Rejection follows the same steps as Admission, in its own block so that objDest
                // can be declared again.
                DataObjectV4_V727.Device.AdminSetting.Network.Parameter.CRejection objDest = rDest.Rejection;
                objDest.IsEnable = source.Rejection.IsEnable;
                for (i = 0; i <= source.Rejection.AddressRangeList.Count - 1; i++)
                {
                    objDest.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[i]));
                }
            }
            return dest;
        }

        /// <summary>
        /// Each call returns a new object, so the source and destination lists never share range
        /// instances.
        /// </summary>
        public static DataObjectV4_V727.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DataObjectV3_V31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            return new DataObjectV4_V727.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            {
                Index = source.Index,
                StartAddress = source.StartAddress,
                EndAddress = source.EndAddress
            };
        }

    }
}
