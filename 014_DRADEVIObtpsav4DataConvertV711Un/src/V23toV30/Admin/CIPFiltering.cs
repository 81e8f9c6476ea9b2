namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V23toV30.Admin
{
	/// <summary>
	/// V0 IPFiltering 変換クラス
	/// </summary>
	/// <remarks>
	/// V0 IPFiltering の形式変換処理を担当するクラス
	/// </remarks>
	public class CIPFiltering
	{
		#region ConvertItem 処理

		/// <summary>
		/// V0 機器情報クラス IP Filtering 形式変換処理メソッド
		/// </summary>
		/// <param name="source">変換元 V0 IPFiltering クラス インスタンス</param>
		/// <param name="dest">変換後 V0 IPFiltering クラス インスタンス</param>
		/// <returns>変換後 V0 IPFiltering クラス インスタンス</returns>
		/// <remarks>
		/// V0  IPFiltering クラスの型の 形式変換を行う
		/// </remarks>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
			ConvertItem (DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering source,
							ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering dest)
		{
			// V0のIPFilteringに変換する
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, ref dest);
		}
		#endregion
		#region ConvertItemList 処理

		/// <summary>
		///  ipAddressリスト返還処理
		/// </summary>
		/// <param name="source">変換元 IP Filtering アドレス範囲クラス インスタンス</param>
		/// <returns>変換後 IP Filtering アドレス範囲クラス インスタンス</returns>
		/// <remarks>
		/// ipAdressの型の 形式変換を行う
		/// </remarks>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			ConvertList(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
		{
			// The range is converted only as far as V30. A V711 result needs the V23toV711
			// CIPFiltering class instead.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source);
		}
		#endregion

	}// class
}// namespace
