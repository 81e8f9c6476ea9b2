namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V20toV711
{
	using DRADEVIO.bt.psa.v2.DataObject;
	using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
	using DRADEVIO.bt.psa.v3.DataObjectV30.Device;

	/// <summary>
	/// V0 機器情報クラス 変換クラス
	/// </summary>
	/// <remarks>
	/// V0 機器情報クラスの形式変換処理をインタフェースで提供</remarks>
	public class CConvertDevice
	{
		#region 公開メソッド

		#region DevicetoV711 メソッド

		/// <summary>
		/// V0 機器情報クラス 形式変換処理メソッド
		/// </summary>
		/// <param name="_Device">変換元 機器情報インスタンス</param>
		/// <returns>変換後 V711機器情報 インスタンス</returns>
		/// <remarks>
		/// V0機器情報の型の 形式変換を行う変換後の機器情報を新規作成し返却する
		/// v711機器情報にはDOMの属性訂正を行わない
		/// </remarks>
		public static DRADEVIO.bt.psa.v4.DataObjectV711.CDevice DevicetoV711(CDevice _Device)
		{
			// v20の機器情報→V711の機器情報に変換
			return new DRADEVIO.bt.psa.v4.DataObjectV711.CDevice()
			{
				FWVersion = _Device.FWVersion,
				HostAddress = _Device.HostAddress,
				MacAddress = _Device.MacAddress,
				ModelName = _Device.ModelName,
				SysName = _Device.SysName,
			};
		}

		#endregion

		
		#region DataDatatoV711 メソッド
		/// <summary>
		/// V0 機器情報データ  形式変換処理メソッド
		/// </summary>
		/// <param name="source">変換元 CDeviceData形式データ</param>
		/// <param name="oAppOption">アプリオプション</param>
		/// <param name="IsMonochrome">モノクロ機種かどうか</param>
		/// <returns>変換後  CDeviceData形式データ</returns>
		/// <exception cref="DataInconsistencyException">
		/// コレクション内にデータが存在しない(本メソッドでは処理を行わない)
		/// </exception>
		/// <remarks>
		/// V0機器情報データ の型の 形式変換を行う変換後の機器情報を新規作成し返却する
		/// </remarks>
		public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.CDeviceData DataDatatoV711(
			DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData source, CAppOption oAppOption, bool IsMonochrome)
		{
			// V30data is created but never used, because the chain below builds its own V30 data.
			CDeviceData V30data = new CDeviceData();

			// The data passes through three hops in order, V20 to V23, V23 to V30, then V30 to
			// V711. oAppOption and IsMonochrome are needed only by the final V30 to V711 step.
			return DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV711.CConvertDevice.DataDatatoV711(
				DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.
				DataDataToV23(source)), oAppOption, IsMonochrome);
		}
		#endregion
		
		#endregion
	} // class
} // namespace
