
/*
 * Converts group-abbreviation records from the V711 object model into new V61 objects, one record
 * at a time or a whole collection kept in source order. Each record is built fresh and given its
 * defaults. Its fields and reference-licence settings are then copied, and its edit flag is mapped
 * through CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV61.Address
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV61.Common;


public class CGroupAbbr
{
	/// <summary>
	/// CGroupAbbrコレクション変換処理
	/// </summary>
	/// <param name="sourceList">変換元</param>
	/// <returns></returns>
	public static DataObjectV61.Device.Address.CGroupAbbrCollection Convert(DataObjectV711.Device.Address.CGroupAbbrCollection sourceList)
	{
		var destList = new DataObjectV61.Device.Address.CGroupAbbrCollection();

		foreach (DataObjectV711.Device.Address.CGroupAbbr source in sourceList)
		{
			destList.Add(Convert(source));
		}

		return destList;
	}

	/// <summary>
	/// CGroupAbbr変換処理
	/// </summary>
	/// <param name="source">変換元</param>
	/// <returns></returns>
	public static DataObjectV61.Device.Address.CGroupAbbr Convert(DataObjectV711.Device.Address.CGroupAbbr source)
	{
		var dest = new DataObjectV61.Device.Address.CGroupAbbr();
		dest.SetDefault(true);

		dest.GroupAbbrNo = source.GroupAbbrNo;
		dest.Name = source.Name;
		dest.SendGroup = source.SendGroup;
		// A new list is created and filled entry by entry, so the V61 record never shares the
		// source's list object.
		dest.AbbrNoList = new DataObjectV61.Device.Address.Parameter.CAbbrNoList();

		foreach (string ssource in source.AbbrNoList)
		{
			dest.AbbrNoList.Add(ssource);
		}

		dest.Model = source.Model;
		// ReferLicence is not created here, so it must already be non-null on the new object after
		// construction and SetDefault.
		dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
		dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
		dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

		//編集区分変換
		dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
		return dest;
	}

}
}
