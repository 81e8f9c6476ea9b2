/*
 * Converts V79 group address entries into V71 ones, singly or as a whole collection kept in source
 * order. Each entry starts from SetDefault(true). It then receives its number, name, send group,
 * member number list, model, reference licence values and translated edit flag by explicit
 * assignment.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV71.Address
{
	/// <summary>
	/// グループアドレッス変換に関するクラスです
	/// </summary>
	public class CGroupAbbr
	{
		#region Convert
		/// <summary>
		/// 変換を行います
		/// </summary>
		/// <param name="sourceList">もとになる情報</param>
		/// <returns>変換された情報</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbrCollection sourceList)
		{
			// Every entry is converted with no filtering. An empty source yields an empty
			// collection, and a null one throws at the foreach.
			DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CGroupAbbrCollection tmpCollection = new DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CGroupAbbrCollection();
			foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbr abbr in sourceList)
			{
				tmpCollection.Add(Convert(abbr));
			}
			return tmpCollection;
		}

		/// <summary>
		/// 変換を行います
		/// </summary>
		/// <param name="source">もとになる情報</param>
		/// <returns>変換された情報</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbr source)
		{
			DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CGroupAbbr();
			dest.SetDefault(true);
			dest.GroupAbbrNo = source.GroupAbbrNo;
			dest.Name = source.Name;
			dest.SendGroup = source.SendGroup;

			// Abbrリスト
			dest.AbbrNoList = new DataObjectV71.Device.Address.Parameter.CAbbrNoList();

			// AbbrNoList is a new list filled with the same strings in the same order. Adding to
			// or removing from the source list later does not change dest's list.
			foreach (string str in source.AbbrNoList)
			{
				dest.AbbrNoList.Add(str);
			}
			dest.Model = source.Model;
			// Unlike CAbbr.ConvertItem, all three ReferLicence values come from the source. They
			// are written into dest's existing ReferLicence, which must be non-null here.
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
			// editFlag
			dest.EditFlag = DataConvertV79.UnityToUnity.V79toV71.Common.CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}
		#endregion
	}
}
