/*
 * Converts V719 group address entries into V345 ones; the collection overload runs each entry
 * through the single-item overload in source order, with no filtering. Each item is reset with
 * SetDefault(true), then its fields are copied explicitly, and its edit flag is mapped last by
 * CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV345.Common;

using V719ADDRESS = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using V345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV345.Address
{
	/// <summary>
	/// グループ登録
	/// </summary>
	public class CGroupAbbr
	{
		#region バージョンアップ用メソッド
		/// <summary>
		/// collectionの変換を行います。
		/// </summary>
		/// <param name="sourceList">変換前グループ登録情報</param>
		/// <returns>変換後グループ登録情報</returns>
		public static V345.Address.CGroupAbbrCollection Convert(V719ADDRESS.CGroupAbbrCollection sourceList)
		{
			// 返却用コレクション
			V345.Address.CGroupAbbrCollection destList = new V345.Address.CGroupAbbrCollection();
			foreach (V719ADDRESS.CGroupAbbr source in sourceList)
			{
				destList.Add(Convert(source));
			}

			return destList;

		}
		/// <summary>
		/// 1要素の変換を行います。
		/// </summary>
		/// <param name="source">変換前グループ登録情報</param>
		/// <returns>変換後グループ登録情報</returns>
		public static V345.Address.CGroupAbbr Convert(V719ADDRESS.CGroupAbbr source)
		{
			// 返却用
			V345.Address.CGroupAbbr dest = new V345.Address.CGroupAbbr();

			// 初期化処理
			dest.SetDefault(true);

			dest.GroupAbbrNo = source.GroupAbbrNo;
			dest.Name = source.Name;
			dest.SendGroup = source.SendGroup;
			// A new number list is built and filled item by item in order, so the result does not
			// share the source's list; the source AbbrNoList must be non-null.
			dest.AbbrNoList = new V345.Address.Parameter.CAbbrNoList();
			foreach (string item in source.AbbrNoList)
			{
				dest.AbbrNoList.Add(item);
			}
			dest.Model = source.Model;
			// Unlike the address book conversion, all three ReferLicence values come from the
			// source and are written into the ReferLicence that dest already holds.
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;


			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}
		#endregion	バージョンアップ用メソッド
	}
}
