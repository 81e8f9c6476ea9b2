namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V77toV711.Address
{
	using System;
	using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;
	using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter;
	using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V77toV711.Common;

	/// <summary>
	/// CGroupAbbrクラス
	/// </summary>
	public class CGroupAbbr
	{
		#region Public Method

		/// <summary>
		/// 変換後のグループ通信テーブルを生成して、変換前のグループ通信テーブルから移動する。
		/// </summary>
		/// <param name="sourceList">変換前のグループ通信テーブル</param>
		/// <returns>変換後のグループ通信テーブル</returns>
		public static CGroupAbbrCollection Convert(DataObjectV77.Device.Address.CGroupAbbrCollection sourceList)
		{
			// Every group is kept in source order, and no send-mode filtering is done.
			CGroupAbbrCollection _Collection = new CGroupAbbrCollection();

			foreach (DataObjectV77.Device.Address.CGroupAbbr _GroupAbbr in sourceList)
			{
				_Collection.Add(Convert(_GroupAbbr));
			}
			return _Collection;
		}

		/// <summary>
		/// 1グループ通信テーブル情報を変換する
		/// </summary>
		/// <param name="source">変換前のグループ通信テーブルアイテム</param>
		/// <returns>変換後のグループ通信テーブルアイテム</returns>
		public static DataObjectV711.Device.Address.CGroupAbbr Convert(DataObjectV77.Device.Address.CGroupAbbr source)
		{
			DataObjectV711.Device.Address.CGroupAbbr _GroupAbbr = new DataObjectV711.Device.Address.CGroupAbbr();
			// Defaults are set first; the assignments below then replace them with source values,
			// and fields not named here keep the defaults.
			_GroupAbbr.SetDefault(true);
			_GroupAbbr.GroupAbbrNo = source.GroupAbbrNo;
			_GroupAbbr.Name = source.Name;
			_GroupAbbr.SendGroup = source.SendGroup;

			// A new list is created, so the V711 group does not share the source's member list;
			// each member number string is added in order.
			_GroupAbbr.AbbrNoList = new CAbbrNoList();
			foreach (string str in source.AbbrNoList)
			{
				_GroupAbbr.AbbrNoList.Add(str);
			}
			_GroupAbbr.Model = source.Model;
			// Unlike address entries, a group keeps the source's full access setting, including
			// its group number and mode.
			_GroupAbbr.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			_GroupAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			_GroupAbbr.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

			// The edit flag is always mapped to the V711 enum, so pending creates, changes and
			// deletes carry through.
			_GroupAbbr.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			return _GroupAbbr;
		}

		#endregion
	}
}
