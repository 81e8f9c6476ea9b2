/*
 * Converts V4.2.2 group address entries into new V7.19 entries: the collection overload converts
 * each entry in order, and the item overload starts from SetDefault(true) defaults and then copies
 * the fields by hand.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V422toV719.Address
{
  public class CGroupAbbr
  {
    static public DataObjectV719.Device.Address.CGroupAbbrCollection Convert(DataObjectV422.Device.Address.CGroupAbbrCollection sourceList)
    {
      DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection destList = new DataObjectV719.Device.Address.CGroupAbbrCollection();
      foreach (DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CGroupAbbr sourceItem in sourceList)
      {
        destList.Add(Convert(sourceItem));
      }
      return destList;
    }

    static public DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CGroupAbbr source)
    {
      DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr dest = new DataObjectV719.Device.Address.CGroupAbbr();
      dest.SetDefault(true);

      dest.GroupAbbrNo = source.GroupAbbrNo;
      dest.Name = source.Name;
      dest.SendGroup = source.SendGroup;
      // The number list is rebuilt as a new list with the same strings in the same order, so the
      // result does not share the source's list.
      dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CAbbrNoList();
      foreach (string AbbrNo in source.AbbrNoList)
      {
        dest.AbbrNoList.Add(AbbrNo);
      }
      dest.Model = source.Model;
      // Unlike CAbbr.ConvertItem, all three licence values come from the source, written into the
      // ReferLicence that dest already has.
      dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
      dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
      dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

      dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

      return dest;
    }
  }
}
