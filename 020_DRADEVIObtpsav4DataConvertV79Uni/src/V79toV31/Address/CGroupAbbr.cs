/*
 * Converts V79 group abbreviation entries into V31 entries, one new object per source entry in
 * source order. Each entry starts from SetDefault(true). Its number, name, send group, model,
 * abbreviation-number list, all three referral-licence fields and the mapped EditFlag are then
 * copied explicitly.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV31.Address
{
  public class CGroupAbbr
  {
    /// <summary>
    /// DataObject4のデータをDataObject3のデータとする。
    /// </summary>
    /// <param name="sourceList">元オブジェクト(DataObject4)</param>
    /// <returns></returns>
    public static DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection Convert(DataObjectV79.Device.Address.CGroupAbbrCollection sourceList)
    {
      DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection dest = new DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection();

      foreach (DataObjectV79.Device.Address.CGroupAbbr _Source in sourceList)
      {
        dest.Add(Convert(_Source));
      }
      return dest;
    }

    /// <summary>
    /// DataObject4のデータをDataObject3のデータとする。
    /// </summary>
    /// <param name="source">元オブジェクト(DataObject4)</param>
    /// <returns></returns>
    public static DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr Convert(DataObjectV79.Device.Address.CGroupAbbr source)
    {
      DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr();
      dest.SetDefault(true);

      // No Copy Data
      dest.GroupAbbrNo = source.GroupAbbrNo;
      dest.Name = source.Name;
      dest.SendGroup = source.SendGroup;

      // A fresh list replaces the default one and every abbreviation number is appended in source
      // order, so the destination does not share the source list.
      dest.AbbrNoList = new DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.Parameter.CAbbrNoList();
      foreach (string _sourceAbbrNoList in source.AbbrNoList)
      {
        dest.AbbrNoList.Add(_sourceAbbrNoList);
      }

      dest.Model = source.Model;

      // NOT Source No Copy
      dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
      // Unlike CAbbr.ConvertItem, all three referral-licence values come from the source;
      // dest.ReferLicence must already exist after SetDefault.
      dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
      //使用参照権限
      dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

      // EditFlag Sommo Comparator
      dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

      return dest;
    }
  }
}
