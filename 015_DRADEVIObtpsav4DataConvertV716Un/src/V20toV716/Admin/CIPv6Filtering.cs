/*
 * Copies the version-2 IP filtering admission and rejection lists directly into the IPv6 sections
 * of a V716 filtering object, with no intermediate versions. Each source range becomes a new V716
 * range carrying the same index, start address and end address.
 */
using V2 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting;
using V2Parameter = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter;
using V716 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Network;
using DataObjectV76 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V20toV716.Admin
{
  public class CIPv6Filtering
  {
    public static V716.CIPFiltering ConvertItem(
      V2.Network.CIPFiltering source,
      ref V716.CIPFiltering dest)
    {
      // Creates the target when the caller passes null, and the ref parameter hands the new object
      // back.
      if (dest == null)
        dest = new V716.CIPFiltering();
      V716.CIPFiltering cipFiltering = dest;
      // Ranges are appended rather than replaced, so converting twice into the same dest
      // duplicates every entry.
      DataObjectV76.CIPv6Admission ipV6Admission = cipFiltering.IPv6Admission;
      ipV6Admission.IsEnable = source.Admission.IsEnable;
      // For an empty list admissionLast is -1, so the loop body never runs. With three ranges it
      // is 2, and indexes 0 to 2 are copied.
      int admissionLast = source.Admission.AddressRangeList.Count - 1;
      for (int index = 0; index <= admissionLast; ++index)
        ipV6Admission.AddressRangeList.Add(CIPv6Filtering.ConvertList(source.Admission.AddressRangeList[index]));
      DataObjectV76.CIPv6Rejection ipV6Rejection = cipFiltering.IPv6Rejection;
      ipV6Rejection.IsEnable = source.Rejection.IsEnable;
      // Uses the same bound rule as the admission list, so an empty rejection list adds nothing.
      int rejectionLast = source.Rejection.AddressRangeList.Count - 1;
      for (int index = 0; index <= rejectionLast; ++index)
        ipV6Rejection.AddressRangeList.Add(CIPv6Filtering.ConvertList(source.Rejection.AddressRangeList[index]));
      return dest;
    }

    public static DataObjectV76.CFilteringAddressRange ConvertList(
      V2Parameter.CFilteringAddressRange source)
    {
      return new DataObjectV76.CFilteringAddressRange()
      {
        Index = source.Index,
        StartAddress = source.StartAddress,
        EndAddress = source.EndAddress
      };
    }
  }
}
