/*
 * Converts version 79 group abbreviated entries into version 55 entries. The collection overload
 * maps each source in order through the item overload. The item overload starts from
 * SetDefault(true), copies the group number, name, send group, member numbers, model and
 * reference-licence fields by hand, and then maps the edit flag. Unlike CAbbr, all three
 * reference-licence values come from the source.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV55.Address
{
    using DataObjectV55 = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address;
    using DataObjectV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;

    public class CGroupAbbr
    {
        public static DataObjectV55.CGroupAbbrCollection Convert(DataObjectV79.CGroupAbbrCollection sourceList)
        {
            DataObjectV55.CGroupAbbrCollection destList = new DataObjectV55.CGroupAbbrCollection();

            foreach (DataObjectV79.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        public static DataObjectV55.CGroupAbbr Convert(DataObjectV79.CGroupAbbr source)
        {
            DataObjectV55.CGroupAbbr dest = new DataObjectV55.CGroupAbbr();

            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list receives each member number one by one, so the target never shares the
            // source's list object.
            dest.AbbrNoList = new DataObjectV55.Parameter.CAbbrNoList();
            foreach (String Value in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(Value);
            }
            dest.Model = source.Model;
            // dest.ReferLicence is used and never created here, so it must exist after
            // construction or SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
