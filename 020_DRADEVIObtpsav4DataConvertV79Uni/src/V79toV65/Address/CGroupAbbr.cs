/*
 * Converts V79 group address-book entries into V65 ones, producing one destination entry per
 * source entry with no filtering. Each destination starts from its defaults. It then receives the
 * group number, name, send group, member address numbers, model and referral-licence values, with
 * EditFlag mapped through CCommon.GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address;
using CCommon = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV65.Common.CCommon;
using DestParameter = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter;
using CSourceGroupAbbr = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbr;
using CDestGroupAbbr = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbr;
using CSourceGroupAbbrCollection = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbrCollection;
using CDestGroupAbbrCollection = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbrCollection;
 

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV65.Address
{
	/// <summary>
	/// アドレス帳APP
	/// アドレス帳項目クラス
	/// </summary>
	public class CGroupAbbr
	{
		/// <summary>
		/// 作成処理
		/// コレクション
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		public static CDestGroupAbbrCollection Convert(
			CSourceGroupAbbrCollection sourceList)
		{
			// The result is always a new collection, and its order follows the source.
			CDestGroupAbbrCollection destList = new CDestGroupAbbrCollection();
	 
			foreach (CSourceGroupAbbr source in sourceList)
			{
				destList.Add(Convert(source));
			}

			return destList;
		}

		/// <summary>
		/// 作成処理項目
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		public static CDestGroupAbbr Convert(CSourceGroupAbbr source)
		{
			CDestGroupAbbr dest = new CDestGroupAbbr();
			
			// The defaults set here fill every destination member not assigned below.
			dest.SetDefault(true);

			//アドレス帳項目
			dest.GroupAbbrNo = source.GroupAbbrNo;
			dest.Name = source.Name;
			dest.SendGroup = source.SendGroup;

            //プロパティがStringのCollectionをチェックせずに代入
            dest.AbbrNoList = new DestParameter.CAbbrNoList();
            // The default member list is replaced by a new one, and each number is added as given
            // without checks. A null source list throws here.
            foreach (string abbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrNo);
            }
			
			dest.Model = source.Model;
			
			// ReferLicence is not recreated, so the object present after SetDefault must be
			// non-null. Unlike CAbbr.ConvertItem, all three values come from the source.
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

			// EditFlag is mapped rather than copied.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			return dest;
		}

	}
}
