/*
 * Converts V511s group CGroupAbbr entries into V716 ones, keeping source order. Each entry starts
 * from SetDefault(true) and then receives its number, name, send group, member list, model,
 * licence and mapped edit flag.
 */
using System;
using DataConvCommon = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V511stoV716.Common;
using DataObjV511s = DRADEVIO.bt.psa.v4.DataObjectV511s;
using DataObjV716 = DRADEVIO.bt.psa.v4.DataObjectV716;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V511stoV716.Address
{
	/// <summary>
	/// V511s→V716 CGroupAbbrクラスのデータ変換を集約するクラスです。
	/// </summary>
	public class CGroupAbbr
	{
		#region 公開メソッド

		/// <summary>
		/// CGroupAbbrCollection構造体を生成し返します。
		/// </summary>
		/// <param name="sourceList">コンボート元となる短縮グループ宛先情報配列</param>
		/// <returns>コンボートされた短縮グループ宛先情報配列</returns>
		public static DataObjV716.Device.Address.CGroupAbbrCollection Convert(DataObjV511s.Device.Address.CGroupAbbrCollection sourceList)
		{
			// A null sourceList throws when it is enumerated, and an empty one yields an empty
			// list.
			DataObjV716.Device.Address.CGroupAbbrCollection destList = new DataObjV716.Device.Address.CGroupAbbrCollection();
			// 順番保持
			foreach (DataObjV511s.Device.Address.CGroupAbbr item in sourceList)
			{
				destList.Add(Convert(item));
			}
			return destList;
		}

		/// <summary>
		/// V511s→V716 CGroupAbbrクラスのデータ変換メソッド
		/// </summary>
		/// <param name="source">コンボート元となる短縮グループ宛先情報</param>
		/// <returns>コンボートされた短縮グループ宛先情報</returns>
		public static DataObjV716.Device.Address.CGroupAbbr Convert(DataObjV511s.Device.Address.CGroupAbbr source)
		{
			// 初期化
			DataObjV716.Device.Address.CGroupAbbr dest = new DataObjV716.Device.Address.CGroupAbbr();
			dest.SetDefault(true);

			dest.GroupAbbrNo = source.GroupAbbrNo;
			dest.Name = source.Name;

			dest.SendGroup = source.SendGroup;
			// The member list is replaced by a new list and filled in source order, so any entries
			// SetDefault placed there are dropped. A null source list throws.
			dest.AbbrNoList = new DataObjV716.Device.Address.Parameter.CAbbrNoList();
			foreach (string item in source.AbbrNoList)
			{
				dest.AbbrNoList.Add(item);
			}
			dest.Model = source.Model;
			// The licence is copied field for field from the source, unlike CAbbr.ConvertItem,
			// which forces the mode to "Level" and the group to "0".
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
			
			// 編集マーク更新
            dest.EditFlag = DataConvCommon.CCommon.GetEditFlag(source.EditFlag);
            
			return dest;
		}
		#endregion
	}
}
