namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V23toV30
{
	/// <summary>
	/// V0 機器情報クラス 変換クラス
	/// </summary>
	/// <remarks>
	/// V0 機器情報クラスの形式変換処理をインタフェースで提供</remarks>
	public class CConvertDevice
	{
		#region 公開メソッド

		#region DeviceToV0 メソッド

		/// <summary>
		/// V0 機器情報クラス 形式変換処理メソッド
		/// </summary>
		/// <param name="_Device">変換元 機器情報インスタンス</param>
		/// <returns>変換後 V0機器情報 インスタンス</returns>
		/// <remarks>
		/// V0機器情報の型の 形式変換を行う変換後の機器情報を新規作成し返却する
		/// v0機器情報にはDOMの属性訂正を行わない
		/// </remarks>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.CDevice DeviceToV30(DRADEVIO.bt.psa.v2.DataObjectV23.CDevice _Device)
		{
			// v23の機器情報→V0の機器情報に変換
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device);
		}

		#endregion

		
		#region DataDataToV0 メソッド
		/// <summary>
		/// V0 機器情報データ  形式変換処理メソッド
		/// </summary>
		/// <param name="source">変換元 CDeviceData形式データ</param>
		/// <returns>変換後  CDeviceData形式データ</returns>
		/// <exception cref="DataInconsistencyException">
		/// コレクション内にデータが存在しない(本メソッドでは処理を行わない)
		/// </exception>
		/// <remarks>
		/// V0機器情報データ の型の 形式変換を行う変換後の機器情報を新規作成し返却する
		/// </remarks>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData DataDataToV30(DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData source)
		{
			//  コレクションはV23からV30に変換する
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source);
		}
		#endregion
		
		#endregion
	} // class
} // namespace
