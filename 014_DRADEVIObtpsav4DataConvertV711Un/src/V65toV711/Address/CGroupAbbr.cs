
/*
 * Converts a V65 group abbreviation collection into a V711 one. The collection overload converts
 * each item in order through the single-item overload and adds the results to a new collection.
 * The item overload starts from a V711 object reset to defaults, then copies the V65 fields over
 * it.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V65toV711.Address
{
	/// <summary>
	/// GroupAbbrList Parameter
	/// </summary>
	/// <remarks></remarks>
public class CGroupAbbr
{

	public static DataObjectV711.Device.Address.CGroupAbbrCollection Convert(DataObjectV65.Device.Address.CGroupAbbrCollection sourceList)
	{

		DataObjectV711.Device.Address.CGroupAbbrCollection destColl = new DataObjectV711.Device.Address.CGroupAbbrCollection();
		foreach (DataObjectV65.Device.Address.CGroupAbbr tmpSource in sourceList)
		{
			destColl.Add(Convert(tmpSource));
		}
		return destColl;

	}

	public static DataObjectV711.Device.Address.CGroupAbbr Convert(DataObjectV65.Device.Address.CGroupAbbr source)
	{

		//'Default
		DataObjectV711.Device.Address.CGroupAbbr ret = new DataObjectV711.Device.Address.CGroupAbbr();
		// Defaults are applied before any copying, so V711 fields with no V65 counterpart keep
		// their default values.
		ret.SetDefault(true);

		ret.GroupAbbrNo = source.GroupAbbrNo;
		ret.Name = source.Name;
		ret.SendGroup = source.SendGroup;

		// A new list replaces the default one, and each string is copied in order, so only the
		// source entries end up in it.
		ret.AbbrNoList = new DataObjectV711.Device.Address.Parameter.CAbbrNoList();
		foreach (string item in source.AbbrNoList)
		{
			ret.AbbrNoList.Add(item);
		}

		ret.Model = source.Model;
		// These values are written into ret's existing ReferLicence object rather than replacing
		// that object.
		ret.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
		ret.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
		ret.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

		ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

		return ret;

	}


}
}
