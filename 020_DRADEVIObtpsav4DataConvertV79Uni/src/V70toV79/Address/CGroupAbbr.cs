/*
 * Converts V70 group speed-dial entries to V79, either singly or for a whole collection, keeping
 * the order of the source. Each target starts from its defaults. Its fields, its list of member
 * speed-dial numbers and its reference-licence settings are then copied from the source, and the
 * edit flag is mapped to the V79 enum.
 */
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V70toV79.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using System;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V70toV79.Address
{
	public class CGroupAbbr
	{

		public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CGroupAbbrCollection sourceList)
		{
			var destList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbrCollection();
			foreach (DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CGroupAbbr Item in sourceList)
			{
				// Every item is converted with no filtering, so the target has the same count and
				// order as sourceList.
				destList.Add(Convert(Item));
			}
			return destList;
		}

		public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CGroupAbbr source)
		{
			var dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbr();
			// Defaults are applied first. The ReferLicence lines below write into
			// dest.ReferLicence, so it must be non-null by this point.
			dest.SetDefault(true);

			dest.GroupAbbrNo = source.GroupAbbrNo;
			dest.Name = source.Name;
			dest.SendGroup = source.SendGroup;
			// A new list is built and filled entry by entry, so the target never shares the
			// source's list object.
			dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CAbbrNoList();

            foreach (string str in source.AbbrNoList)
            {

                dest.AbbrNoList.Add(str);
            }
            dest.Model = source.Model;
			// Unlike CAbbr.ConvertItem, all three reference-licence values are taken from the
			// source here instead of being fixed.
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}
	}
}
