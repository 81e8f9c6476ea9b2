/*
 * Converts V64 address group entries into V79 ones, one new entry per source entry, in source
 * order. Fields are copied explicitly, and the edit flag is mapped through CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V64toV79.Address
{
    using System;
    using System.Text;
    using DataObjectV64 = DRADEVIO.bt.psa.v4.DataObjectV64;
    using DataObjectV79 = DRADEVIO.bt.psa.v4.DataObjectV79;
    using Common = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V64toV79.Common;

    public class CGroupAbbr
    {
        public static DataObjectV79.Device.Address.CGroupAbbrCollection Convert(DataObjectV64.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV79.Device.Address.CGroupAbbrCollection destList = new DataObjectV79.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV64.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(CGroupAbbr.Convert(source));
            }
            return destList;
        }

        public static DataObjectV79.Device.Address.CGroupAbbr Convert(DataObjectV64.Device.Address.CGroupAbbr source)
        {
            DataObjectV79.Device.Address.CGroupAbbr dest = new DataObjectV79.Device.Address.CGroupAbbr();

            // Defaults go in first, so any V79 member not assigned below keeps its default value.
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new number list is filled string by string, so the V79 entry does not share the
            // source's list object. A null source list would make the foreach throw.
            dest.AbbrNoList = new DataObjectV79.Device.Address.Parameter.CAbbrNoList();
            foreach (string no in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(no);
            }
            dest.Model = source.Model;
            // Unlike CAbbr.ConvertItem, all three ReferLicence values come straight from the
            // source.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
