/*
 * Copies a V31 CIP filtering setting into its V722 form. ConvertItem carries over the enable flag
 * of the admission part and of the rejection part, and turns each address range into a V722 range
 * through ConvertList. The destination is filled in place and is created only when the caller
 * passes null; ref lets the caller see that new object.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Network.Parameter;
using V31 = DRADEVIO.bt.psa.v3.DataObjectV31;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V31toV722.Admin
{
    public class CIPFiltering
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Network.CIPFiltering ConvertItem(V31.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Network.CIPFiltering dest)
        {
            Int32 intLoop = 0;
            if (dest == null) dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Network.CIPFiltering();

            DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Network.CIPFiltering switchDest = dest;

            // Admission
            CAdmission oAdmission = switchDest.Admission;
            oAdmission.IsEnable = source.Admission.IsEnable;
            // Ranges are appended in source order to whatever list dest already holds, and nothing
            // is cleared, so a reused dest keeps its earlier ranges ahead of the new ones.
            for (intLoop = 0; intLoop <= source.Admission.AddressRangeList.Count - 1; intLoop++)
            {
                oAdmission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[intLoop]));
            }

            // Rejection
            CRejection oRejection = switchDest.Rejection;
            oRejection.IsEnable = source.Rejection.IsEnable;
            for (intLoop = 0; intLoop <= source.Rejection.AddressRangeList.Count - 1; intLoop++)
            {
                oRejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[intLoop]));
            }
            return dest;
        }

        public static CFilteringAddressRange ConvertList(V31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // Builds a new V722 range with the same index, start address and end address.
            return new CFilteringAddressRange
            {
                Index = source.Index,
                StartAddress = source.StartAddress,
                EndAddress = source.EndAddress
            };
        }
    }
}
