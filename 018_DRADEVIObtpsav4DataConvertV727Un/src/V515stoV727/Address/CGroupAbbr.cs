/*
 * Converts V515s group address entries into V727 group entries. The list overload maps every
 * source item in order with no filtering. The item overload starts from defaults and copies the
 * group number, name, send group, member abbreviation numbers, model, refer licence and converted
 * edit flag.
 */
using DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V515stoV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V515stoV727.Address
{
	/// <summary>
	/// 変換オブジェクトのCGroupAbbrクラス
	/// </summary>
	public class CGroupAbbr
	{
		/// <summary>
		/// アドレス帳リストを変換する処理
		/// </summary>
		/// <param name="sourceList">CDeviceから取り出したアドレス帳リスト</param>
		/// <returns>変換済みアドレス帳リスト（ユーザー情報含む）</returns>
		public static DataObjectV727.Device.Address.CGroupAbbrCollection Convert(DataObjectV515s.Device.Address.CGroupAbbrCollection sourceList)
		{
			DataObjectV727.Device.Address.CGroupAbbrCollection list = new DataObjectV727.Device.Address.CGroupAbbrCollection();

			foreach (DataObjectV515s.Device.Address.CGroupAbbr item in sourceList)
			{
				list.Add(Convert(item));
			}

			return list;
		}

		/// <summary>
		/// アドレス帳情報を変換する処理
		/// </summary>
		/// <param name="source">変換するアドレス帳情報(ユーザー情報含む)</param>
		/// <returns>変換したアドレス帳（ユーザー情報を含む）</returns>
		public static DataObjectV727.Device.Address.CGroupAbbr Convert(DataObjectV515s.Device.Address.CGroupAbbr source)
		{
			DataObjectV727.Device.Address.CGroupAbbr dest = new DataObjectV727.Device.Address.CGroupAbbr();

			// 初期値を設定する
			dest.SetDefault(true);

			// グループ番号
			dest.GroupAbbrNo = source.GroupAbbrNo;

			// 名前
			dest.Name = source.Name;

			// 送信先セット
			dest.SendGroup = source.SendGroup;

			// 送信可能先部署参照番号リスト
			dest.AbbrNoList = new CAbbrNoList();
			// A new CAbbrNoList is filled item by item, so the destination does not hold the
			// source's list object.
			foreach (string item in source.AbbrNoList)
			{
				dest.AbbrNoList.Add(item);
			}

			// Level3以下機能制限情報ファイルのテーブル名称
			dest.Model = source.Model;

			// 利用制限
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

			// エディットフラグ
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}
	}
}
