namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V23toV711.Admin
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
		public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Network.CIPFiltering
			ConvertItem (DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering source,
							ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Network.CIPFiltering dest)
		{
			// 最新のIPFilteringに変換する
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering objIPFilteringV30 = null;

			// The conversion runs in two hops, V23 to V30 and then V30 to V711. The inner call
			// fills the local V30 object through ref, and its result is passed to the outer call,
			// which fills the caller's dest. The hops cannot be reordered, because each one
			// accepts only the previous format's type.
			return DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV711.Admin.CIPFiltering.ConvertItem(
					DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, ref objIPFilteringV30), ref dest);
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
		public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			ConvertList(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
		{
			// The address range goes through the same V23 to V30 to V711 chain, this time without
			// ref objects. The V30 result of the inner call is only an intermediate value and is
			// never returned.
			return DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV711.Admin.CIPFiltering.ConvertList(
					DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source));
		}
		#endregion

	}// class
}// namespace
