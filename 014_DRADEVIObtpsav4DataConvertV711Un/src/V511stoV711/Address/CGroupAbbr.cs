/*
 * Converts V511s group abbreviations into V711 ones, one per source entry in source order with no
 * filtering. Each result is defaulted and then filled field by field. The member number list is
 * rebuilt as a new list holding the same strings, and all three refer-licence values come from the
 * source. The edit flag is mapped last through CCommon.GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V511stoV711.Common;
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V511stoV711.Address
{
    public class CGroupAbbr
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbrCollection cGroupAbbrCollections = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbr sourceList1 in sourceList)
            {
                cGroupAbbrCollections.Add(CGroupAbbr.Convert(sourceList1));
            }
            return cGroupAbbrCollections;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr cGroupAbbr = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr();
            cGroupAbbr.SetDefault(true);
            cGroupAbbr.GroupAbbrNo = source.GroupAbbrNo;
            cGroupAbbr.Name = source.Name;
            cGroupAbbr.SendGroup = source.SendGroup;
            // A new list is built, so the result does not share a list object with the source
            // entry; the source AbbrNoList must not be null.
            cGroupAbbr.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CAbbrNoList();
            foreach (string abbrNoList in source.AbbrNoList)
            {
                cGroupAbbr.AbbrNoList.Add(abbrNoList);
            }
            cGroupAbbr.Model = source.Model;
            // ReferLicence is not replaced here: the values are written into the object already on
            // cGroupAbbr after SetDefault.
            cGroupAbbr.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            cGroupAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            cGroupAbbr.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            cGroupAbbr.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return cGroupAbbr;
        }
    }
}
