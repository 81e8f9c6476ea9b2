/*
 * Converts group address entries from V512s to V79, producing one new V79 item per source in
 * source order with no filtering. Each item starts from SetDefault(true) and then has its number,
 * name, send group, model, reference licence values and edit flag copied explicitly.
 */
using System;

using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V512stoV79.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V512stoV79.Address
{
	public class CGroupAbbr
	{
		public static CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbrCollection sourceList)
		{
			CGroupAbbrCollection dest = new CGroupAbbrCollection();
			foreach(DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbr source in sourceList)
			{
				dest.Add(Convert(source));
			}
			return dest;
		}

		public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbr source)
		{
			DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbr();
			dest.SetDefault(true);
			dest.GroupAbbrNo = source.GroupAbbrNo;
			dest.Name = source.Name;
			dest.SendGroup = source.SendGroup;
			// A new list is built and each number string appended, so the V79 entry never shares
			// the source's list object.
			dest.AbbrNoList = new CAbbrNoList();
			foreach (string no in source.AbbrNoList)
			{
				dest.AbbrNoList.Add(no);
			}
			dest.Model = source.Model;
			// All three licence values come from the source, including UseReferLicence and
			// ReferGroupNo. They are written into dest's existing ReferLicence object.
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			return dest;
		}
	}
}
