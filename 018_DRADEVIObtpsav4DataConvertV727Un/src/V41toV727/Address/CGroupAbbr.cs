/*
 * Converts V41 address-book group entries into V727 ones, one per source entry and in source
 * order. Each destination is first filled with defaults, then given explicit copies, and its
 * EditFlag is mapped through CCommon.GetEditFlag.
 */
using sourceData = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address;
using destData = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V41toV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V41toV727.Address
{
	/// <summary>アドレス帳のグループアドレスデータ変換クラス</summary>
	public class CGroupAbbr
	{
		/// <summary>
		/// アドレス帳のグループアドレスデータ 変換用メソッド
		/// </summary>
		/// <param name="sourceList">ソースとなるデータ</param>
		/// <returns>変換後のデータ</returns> 
		public static CGroupAbbrCollection Convert(sourceData.CGroupAbbrCollection sourceList)
		{
			CGroupAbbrCollection _destList = new CGroupAbbrCollection();

			foreach (sourceData.CGroupAbbr dataItem in sourceList)
			{
				_destList.Add(Convert(dataItem));

			}
			return _destList;
		}

		/// <summary>アドレス帳のグループアドレスデータ変換メソッド</summary>
		/// <param name="source">ソースとなるデータ</param>
		public static destData.CGroupAbbr Convert(sourceData.CGroupAbbr source)
		{

			destData.CGroupAbbr _dest = new destData.CGroupAbbr();

			// Defaults are set first, so any destination field not assigned below keeps its
			// default value.
			_dest.SetDefault(true);

            _dest.GroupAbbrNo = source.GroupAbbrNo;
            _dest.Name = source.Name;
            _dest.SendGroup = source.SendGroup;
            // A new list replaces the default one and receives the source member numbers as the
            // same strings in the same order, so duplicates are kept.
            _dest.AbbrNoList = new CAbbrNoList();
            foreach (string abbrNo in source.AbbrNoList)
            {
                _dest.AbbrNoList.Add(abbrNo);
            }
            _dest.Model = source.Model;
            // Unlike the single-address conversion, all three ReferLicence values are copied from
            // the source; the code relies on ReferLicence already existing on the new group.
            _dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            _dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            _dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            _dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return _dest;
		}
	}
}
