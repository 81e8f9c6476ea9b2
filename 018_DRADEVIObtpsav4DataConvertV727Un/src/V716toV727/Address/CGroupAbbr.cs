/*
 * Converts V716 group address entries, and lists of them, into V727 ones, one new entry per source
 * entry with no filtering. Each entry gets its defaults first. Then it gets explicit copies of
 * number, name, send group, member number list, model and reference licence, and finally a mapped
 * edit flag.
 */
#region ============V711toV727============
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V716toV727.Common;
using DRADEVIO.bt.psa.v4.DataObjectV727;


namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V716toV727.Address
{
	using V716 = DRADEVIO.bt.psa.v4.DataObjectV716;
	using V727 = DRADEVIO.bt.psa.v4.DataObjectV727;

	/// <summary>
	/// グループ設定クラス
	/// </summary>
	public class CGroupAbbr
	{
		/// <summary>
		/// データを変換します。
		/// </summary>
		/// <param name="sourceList">起点となるオブジェクトを指定します。</param>
		/// <returns>コンバートされたオブジェクトを戻します</returns>
		public static DataObjectV727.Device.Address.CGroupAbbrCollection
			Convert(V716.Device.Address.CGroupAbbrCollection sourceList)
		{
			V727.Device.Address.CGroupAbbrCollection destList =
				new V727.Device.Address.CGroupAbbrCollection();

			foreach (V716.Device.Address.CGroupAbbr source in sourceList)
			{
				destList.Add(Convert(source));
			}
			return destList;
		}

		/// <summary>
		/// データを変換します。
		/// </summary>
		/// <param name="source">起点となるオブジェクトを指定します。</param>
		/// <returns>コンバートされたオブジェクトを戻します。</returns>
		public static DataObjectV727.Device.Address.CGroupAbbr Convert(
			V716.Device.Address.CGroupAbbr source)
		{
			V727.Device.Address.CGroupAbbr dest =
				new V727.Device.Address.CGroupAbbr();

			dest.SetDefault(true);

			dest.GroupAbbrNo = source.GroupAbbrNo;
			dest.Name = source.Name;
			dest.SendGroup = source.SendGroup;
			// A new member list is built and filled string by string, so the result shares no list
			// with the source. Order and duplicates are kept.
			dest.AbbrNoList = new V727.Device.Address.Parameter.CAbbrNoList();
			foreach (string strNo in source.AbbrNoList)
			{
				dest.AbbrNoList.Add(strNo);
			}
			dest.Model = source.Model;
			// All three reference-licence values come from the source here, unlike address
			// entries. dest.ReferLicence is written into rather than created, so it must be
			// non-null after SetDefault.
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			dest.ReferLicence.ReferPossibleLevel
				= source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.UseReferLicence
				= source.ReferLicence.UseReferLicence;
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			return dest;
		}
	}
}
#endregion ============V711toV727============
