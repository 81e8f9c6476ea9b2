/*
 * Converts V322 IP filtering settings into V727 form. ConvertItem fills the admission and
 * rejection sections of a given or new destination, copying each enable flag. For each address
 * range it calls ConvertList, which builds a fresh V727 range.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V322toV727.Admin
{
    /// <summary>Data:IPフィルタリング</summary>
    public class CIPFiltering
    {

    /// <summary>Convert CIPFiltering</summary>
    public static DataObjectV727.Device.AdminSetting.Network.CIPFiltering ConvertItem(DataObjectV322.Device.AdminSetting.Network.CIPFiltering source, ref DataObjectV727.Device.AdminSetting.Network.CIPFiltering dest)
    {
        // With a null dest a new object is created; otherwise the existing one is filled and
        // returned.
        if (dest == null)
        {
            dest = new DataObjectV727.Device.AdminSetting.Network.CIPFiltering();
        }

        DataObjectV727.Device.AdminSetting.Network.CIPFiltering work = dest;

        {
            DataObjectV727.Device.AdminSetting.Network.Parameter.CAdmission workAdmission = work.Admission;
            workAdmission.IsEnable = source.Admission.IsEnable;

            // Ranges are appended to the destination list without clearing it. A reused
            // destination that already holds ranges ends up with both the old and the new entries.
            foreach (CFilteringAddressRange addressRange in source.Admission.AddressRangeList)
            {
                workAdmission.AddressRangeList.Add(ConvertList(addressRange));
            }
        }

        {
            DataObjectV727.Device.AdminSetting.Network.Parameter.CRejection workRejection = work.Rejection;
            workRejection.IsEnable = source.Rejection.IsEnable;

            foreach (CFilteringAddressRange addressRange in source.Rejection.AddressRangeList)
            {
                workRejection.AddressRangeList.Add(ConvertList(addressRange));
            }
        }

        return dest;
    }

    /// <summary>Convert CFilteringAddressRange</summary>
    public static DataObjectV727.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(CFilteringAddressRange source)
    {
        // A new range object is made per call, so destination ranges never share instances with
        // the source.
        DataObjectV727.Device.AdminSetting.Network.Parameter.CFilteringAddressRange work = new DataObjectV727.Device.AdminSetting.Network.Parameter.CFilteringAddressRange();
        work.Index = source.Index;
        work.StartAddress = source.StartAddress;
        work.EndAddress = source.EndAddress;

        return work;
    }
}
}
