/*
 * Converts V511s group address-book entries into V727 ones, either one at a time or as a whole
 * collection kept in source order with no filtering. Each entry starts from SetDefault(true). It
 * then gets its number, name, send group, member abbreviation numbers, model, reference permission
 * and translated edit flag copied across by hand.
 */
using System;

using DataObjectV72 = DRADEVIO.bt.psa.v4.DataObjectV727;
using DataObjectV511s = DRADEVIO.bt.psa.v4.DataObjectV511s;

using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V511stoV727.Common;
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V511stoV727.Address
{
    public class CGroupAbbr
    {
        public static DataObjectV72.Device.Address.CGroupAbbrCollection Convert(DataObjectV511s.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV72.Device.Address.CGroupAbbrCollection oDestList = new DataObjectV72.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV511s.Device.Address.CGroupAbbr oItem in sourceList)
            {
                oDestList.Add(Convert(oItem));
            }

            return oDestList;
        }

        public static DataObjectV72.Device.Address.CGroupAbbr Convert(DataObjectV511s.Device.Address.CGroupAbbr source)
        {
            DataObjectV72.Device.Address.CGroupAbbr oDest = new DataObjectV72.Device.Address.CGroupAbbr();
            oDest.SetDefault(true);

            oDest.GroupAbbrNo = source.GroupAbbrNo;
            oDest.Name = source.Name;
            oDest.SendGroup = source.SendGroup;
            // A new member list is built and filled string by string, so the V727 entry does not
            // share the source's list. A null source list throws from the foreach.
            oDest.AbbrNoList = new DataObjectV72.Device.Address.Parameter.CAbbrNoList();
            foreach(string strList in source.AbbrNoList)
            {
                oDest.AbbrNoList.Add(strList);
            }
            oDest.Model = source.Model;
            // All three reference-permission values come from the source here, unlike abbreviation
            // entries, whose mode and group number are fixed.
            oDest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            oDest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            oDest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            oDest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return oDest;
        }
    }
}
