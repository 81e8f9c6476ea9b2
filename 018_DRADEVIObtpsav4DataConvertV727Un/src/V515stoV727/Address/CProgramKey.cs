/*
 * Converts V515s program keys into V727 program keys. Each item gets V727 defaults, and then the
 * reflection transfer copies the source's properties into its fields. The list overload converts
 * every entry in order with no filtering.
 */
using DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V515stoV727.Common;


namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V515stoV727.Address
{
	/// <summary>
	/// 変換オブジェクトのCProgramKeyクラス
	/// </summary>
	public class CProgramKey
	{
		/// <summary>
		/// アドレス帳リストを変換する処理
		/// </summary>
		/// <param name="sourceList">CDeviceから取り出したアドレス帳リスト</param>
		/// <returns>変換済みアドレス帳リスト</returns>
		public static DataObjectV727.Device.Address.CProgramKeyCollection Convert(DataObjectV515s.Device.Address.CProgramKeyCollection sourceList)
		{
			DataObjectV727.Device.Address.CProgramKeyCollection list = new DataObjectV727.Device.Address.CProgramKeyCollection();

			foreach (DataObjectV515s.Device.Address.CProgramKey item in sourceList)
			{
				list.Add(Convert(item));
			}

			return list;
		}

		/// <summary>
		/// アドレス帳情報を変換する処理
		/// </summary>
		/// <param name="source">変換するアドレス帳情報</param>
		/// <returns>変換したアドレス帳</returns>
		public static DataObjectV727.Device.Address.CProgramKey Convert(DataObjectV515s.Device.Address.CProgramKey source)
		{
			DataObjectV727.Device.Address.CProgramKey dest = new DataObjectV727.Device.Address.CProgramKey();

			// 初期値を設定する
			dest.SetDefault(true);

			// 内部フィールドを参照して毎行転記するのはあほらしいので、ReflectionでField-Field間を転記
			object callbackParam = (object)dest;
			CTransferByReflection.Transfer(
				source,
				ref callbackParam,
				CTransferByReflection.CopyMethod.PropToField
			);
			// エディットフラグ
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}
	}
}
