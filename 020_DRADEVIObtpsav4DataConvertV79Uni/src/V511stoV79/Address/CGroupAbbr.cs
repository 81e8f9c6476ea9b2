/*
 * Converts V511s group speed-dial entries into V79 entries one by one. Each destination starts
 * from defaults and then gets the group number, name, send group, model, a fresh copy of the
 * member number list and all three reference-licence values. The edit flag is mapped last.
 */
using System;

using DstClass = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using SrcClass = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V511stoV79.Address
{
	/// <summary>
	/// V511sデータ構造からV79データ構造への変換クラス
	/// </summary>
    public class CGroupAbbr
    {
		/// <summary>
		/// V511sCGroupAbbrCollectionからV79CGroupAbbrCollectionへの変換
		/// </summary>
		/// <param name="sourceList">変換対象となる、V511sCGroupAbbrCollection</param>
		/// <returns>変換後のV79CGroupAbbrCollection</returns>
		public static DstClass.CGroupAbbrCollection Convert(SrcClass.CGroupAbbrCollection sourceList)
		{
			DstClass.CGroupAbbrCollection reslutList = new DstClass.CGroupAbbrCollection();
			
			foreach (SrcClass.CGroupAbbr item in sourceList)
			{
				reslutList.Add(Convert(item));
			}
			return reslutList;
		}

		/// <summary>
		/// V511sCGroupAbbrからV79CGroupAbbrへの変換
		/// </summary>
		/// <param name="source">変換対象となる、V511sCGroupAbbr</param>
		/// <returns>変換後のV79CGroupAbbr</returns>
		public static DstClass.CGroupAbbr Convert(SrcClass.CGroupAbbr source)
		{
			// SetDefault runs first, so fields not copied below keep their defaults.
			DstClass.CGroupAbbr dest = new DstClass.CGroupAbbr();
			dest.SetDefault(true);

			dest.GroupAbbrNo = source.GroupAbbrNo;
			dest.Name = source.Name;
			dest.SendGroup = source.SendGroup;

			// A new list is built and filled item by item, so the destination does not share the
			// source's member list object.
			dest.AbbrNoList = new global::DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CAbbrNoList();
			foreach (string item in source.AbbrNoList)
			{
				dest.AbbrNoList.Add(item);
			}

			dest.Model = source.Model;
			// Unlike CAbbr.ConvertItem, all three reference-licence values are taken from the
			// source, with no fixed values.
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

			// Set last so the mapped value is the final EditFlag.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}
    }
}
