/*
 * Converts V322 IP filtering settings into V722 form. It copies the admission and rejection
 * switches and appends each address range through ConvertList, which builds a new V722 range for
 * each source entry.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V322toV722.Admin
{
    public class CIPFiltering
    {
        /// <summary>
        /// Create Item
        /// </summary>
        /// <param name="source">Source</param>
        /// <param name="dest">Destination</param>
        /// <returns></returns>
        public static DataObjectV722.Device.AdminSetting.Network.CIPFiltering ConvertItem(DataObjectV322.Device.AdminSetting.Network.CIPFiltering source, ref DataObjectV722.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // A null dest is replaced by a new object that the caller sees through ref; a non-null
            // dest is filled in place.
            if (dest == null)
            {
                dest = new DataObjectV722.Device.AdminSetting.Network.CIPFiltering();
            }

            var iNode = 0;
            var dest1 = dest; // to avoid ssia9524

            // Admission and Rejection are taken from dest, not created, so they must already
            // exist.
            var obj_1 = dest1.Admission;
            obj_1.IsEnable = source.Admission.IsEnable;
            iNode = 0;

            // The bound is the source count minus one, read once; an empty list gives -1, so the
            // loop does not run. Ranges are appended, so a reused dest keeps its existing ranges
            // and gets the source ranges after them.
            for(int p1 = (source.Admission.AddressRangeList.Count - 1); iNode <= p1; iNode++)
            {
                obj_1.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[iNode]));
            }

            var obj_2 = dest1.Rejection;
            obj_2.IsEnable = source.Rejection.IsEnable;
            iNode = 0;

            for (var p2 = (source.Rejection.AddressRangeList.Count - 1); iNode <= p2; iNode++)
            {
                obj_2.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[iNode]));
            }

            return dest;
        }

        /// <summary>
        /// Create Item List
        /// </summary>
        /// <param name="source">Source</param>
        /// <returns>Desitination</returns>
        public static CFilteringAddressRange ConvertList(DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // Index, start address and end address are copied unchanged into a new range.
            return new CFilteringAddressRange
            {
                Index = source.Index,
                StartAddress = source.StartAddress,
                EndAddress = source.EndAddress
            };
        }
    }
}
