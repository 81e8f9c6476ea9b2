/*
 * Converts V711 group abbreviation records, singly or as a collection, into new V421 objects, one
 * target per source item in source order. Each item is reset to defaults and then filled by
 * copying every carried field by hand: the abbreviation number list, the refer-licence settings,
 * and the edit flag mapped through CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV421.Address
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV421.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address;
    using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common;

	public class CGroupAbbr
	{
		/// <summary>
		/// Convert for delete dellException
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		/// <remarks></remarks>
		public static CGroupAbbrCollection Convert(DataObjectV711.Device.Address.CGroupAbbrCollection sourceList)
		{

			CGroupAbbrCollection ret = new CGroupAbbrCollection();

			foreach (DataObjectV711.Device.Address.CGroupAbbr i in sourceList)
			{
				// Items are added in the order the source enumerates them, so positions in the
				// result match positions in the source.
				ret.Add(Convert(i));
			}

			return ret;
		}

		/// <summary>
		///  Convert for delete dellException
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		/// <remarks></remarks>
		public static DataObjectV421.Device.Address.CGroupAbbr Convert(DataObjectV711.Device.Address.CGroupAbbr source)
		{

			DataObjectV421.Device.Address.CGroupAbbr ret = new DataObjectV421.Device.Address.CGroupAbbr();
			ret.SetDefault(true);
			ret.GroupAbbrNo = source.GroupAbbrNo;
			ret.Name = source.Name;
			ret.SendGroup = source.SendGroup;
			// A new list is assigned here, so the result holds only the source numbers, in source
			// order.
			ret.AbbrNoList = new DataObjectV421.Device.Address.Parameter.CAbbrNoList();

			foreach (string i in source.AbbrNoList)
			{
				ret.AbbrNoList.Add(i);
			}

			ret.Model = source.Model;

			// These values go into the ReferLicence object the new instance already holds, and
			// only these three fields are carried over.
			ret.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			ret.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			ret.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
			ret.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			return ret;

		}

	}
}
