/*
 * Converts V512s group address entries into new V719 group entries by explicit field copies, one
 * per source entry in source order, with no filtering.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using V512s = DRADEVIO.bt.psa.v4.DataObjectV512s;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V512stoV719.Address
{
    public class CGroupAbbr
    {
        //        変換に使用
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection 
		Convert(DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbrCollection sourceList)
        {
            V719.Device.Address.CGroupAbbrCollection destList = new V719.Device.Address.CGroupAbbrCollection();
			foreach (V512s.Device.Address.CGroupAbbr oneSource in sourceList)
			{
                destList.Add(Convert(oneSource));
			}
			return destList;
		}

        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr 
		Convert(DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbr source)
        {
            V719.Device.Address.CGroupAbbr dest = new V719.Device.Address.CGroupAbbr();
            // SetDefault(true) fills the entry first, and the assignments below then overwrite the
            // fields they copy.
            dest.SetDefault(true);
			dest.GroupAbbrNo = source.GroupAbbrNo;
			dest.Name = source.Name;
			dest.SendGroup = source.SendGroup;
			// A fresh list is built and each abbreviation number string is added in order, so the
			// result does not share the source list. A null source list throws in the foreach.
			dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CAbbrNoList();
			foreach (string str in source.AbbrNoList)
			{
				dest.AbbrNoList.Add(str);
			}
			dest.Model = source.Model;
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
			// The edit flag is mapped through GetEditFlag, as it is for address entries.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

			return dest;

        }
    }
}
