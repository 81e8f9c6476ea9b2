/*
 * Converts group address book entries (CGroupAbbr) from the DataObjectV79 model to the
 * DataObjectV611 model, one new entry per source entry in the same order and with no filtering.
 * Each entry starts from SetDefault(true). Its number, name, send group, member list, model and
 * reference licence are then copied member by member, and the edit flag is mapped through
 * CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter;
using Old79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using New611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV611.Address
{
	/// <summary>
	/// CGroupAbbr グループアドレス帳情報クラス
	/// </summary> 
	public class CGroupAbbr
	{
		#region Function
		#region 折り畳み:: CDevice対応用
		/// <summary>
		///クラス情報リスト変換メソッド 
		/// リストの要素ごとにループを実行する
		/// </summary>
		/// <param name="sourceList">変換前のCGroupAbbrクラスリスト</param>
		/// <returns>変換後のCGroupAbbrクラスリスト</returns>
		public static New611.Address.CGroupAbbrCollection Convert(Old79.Address.CGroupAbbrCollection sourceList)
		{
			New611.Address.CGroupAbbrCollection Result = new New611.Address.CGroupAbbrCollection();
			foreach (Old79.Address.CGroupAbbr source in sourceList)
			{
				Result.Add(Convert(source));
			}
			return Result;
		}
		/// <summary>
		/// CGroupAbbr 情報データ変換メソッド 
		/// </summary>
		/// <param name="source">グループアドレス帳情報</param>
		/// <returns>グループアドレス帳情報</returns>
		public static New611.Address.CGroupAbbr Convert(Old79.Address.CGroupAbbr source)
		{
			New611.Address.CGroupAbbr Result = new New611.Address.CGroupAbbr();
			Result.SetDefault(true);

			Result.GroupAbbrNo = source.GroupAbbrNo;
			Result.Name = source.Name;
			Result.SendGroup = source.SendGroup;

			// A new CAbbrNoList is filled string by string, so the destination never shares the
			// source list object; source.AbbrNoList must not be null.
			Result.AbbrNoList = new CAbbrNoList();
			foreach (string str in source.AbbrNoList)
			{
				Result.AbbrNoList.Add(str);
			}
			Result.Model = source.Model;
			// These are written into the ReferLicence the new entry already holds, so it must
			// exist after SetDefault.
			Result.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			Result.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			Result.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

			Result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

			return Result;
		}
		#endregion
		#endregion
	}
}
