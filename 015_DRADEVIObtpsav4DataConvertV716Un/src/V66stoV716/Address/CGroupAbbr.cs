/*
 * Converts V66s group address entries to V716 entries one by one, in source order and with no
 * filtering. Each target starts from its defaults and then takes the number, name, send group,
 * model and member list from the source. Its edit flag is mapped last.
 */
using System;
using V66sAddress = DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address;
using V716Address = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V66stoV716.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V66stoV716.Address

{
    public class CGroupAbbr
    {
        public static V716Address.CGroupAbbrCollection Convert(V66sAddress.CGroupAbbrCollection sourceList)
        {
            V716Address.CGroupAbbrCollection destList = new V716Address.CGroupAbbrCollection();
            foreach (V66sAddress.CGroupAbbr abbr in sourceList)
            {
                destList.Add(Convert(abbr));
            }
            return destList;
        }
        public static V716Address.CGroupAbbr Convert(V66sAddress.CGroupAbbr source)
        {
            V716Address.CGroupAbbr dest = new V716Address.CGroupAbbr();

            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            dest.AbbrNoList = new CAbbrNoList();
            // The member list is rebuilt as a new CAbbrNoList holding the same strings, so the
            // target does not share the source's list; a null source list throws here.
            foreach (string AbbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(AbbrNo);
            }
            dest.Model = source.Model;
            // Unlike CAbbr.ConvertItem, all three reference-licence values come from the source.
            // They are written into the ReferLicence object the target already holds.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
