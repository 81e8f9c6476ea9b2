namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V23toV30.Admin
{
	/// <summary>
	/// V0 周期時間クラス 変換クラス
	/// </summary>
	/// <remarks>
	/// V0 周期時間クラス形式変換処理を担当するクラス
	/// </remarks>
	public class CWeeklyTimer
	{
		#region ConvertItem 処理

		/// <summary>
		/// V0 周期時間クラス 形式変換処理メソッド
		/// </summary>
		/// <param name="source">変換元 V0 周期時間クラス インスタンス</param>
		/// <param name="dest">変換後 V0 周期時間クラス インスタンス</param>
		/// <returns>変換後 V0 周期時間クラス インスタンス</returns>
		/// <remarks>
		/// 周期時間クラスの型の 形式変換を行う
		/// </remarks>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
			ConvertItem (DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer source,
							ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer dest)
		{
			// V0のWeeklyTimerに変換する
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, ref dest);
		}

		#endregion

		#region ConvertList 処理

		/// <summary>
		///  WeeklyTimerListリスト返還処理
		/// </summary>
		/// <param name="source">変換元 WeeklyTimer クラス インスタンス</param>
		/// <returns>変換後 WeeklyTimer クラス インスタンス</returns>
		/// <remarks>
		///  WeeklyTimerListの型の 形式変換を行う
		/// </remarks>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			ConvertList(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
		{
			// V0のWeeklyTimerに変換する
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source);
		}

		#endregion


		#region ConvertLunchTime 処理

		/// <summary>
		///  LunchTime返還処理
		/// </summary>
		/// <param name="source">変換元 LunchTime クラス インスタンス</param>
		/// <returns>変換後 LunchTime クラス インスタンス</returns>
		/// <remarks>
		///  LunchTimeの型の 形式変換を行う
		/// </remarks>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
			ConvertLunchTime(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime source,
				ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
		{
			// V0のLunchTimeに変換する
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref dest);
		}
		#endregion

		#region ConvertOverTime 処理

		/// <summary>
		///  OverTime返還処理
		/// </summary>
		/// <param name="source">変換元 OverTime クラス インスタンス</param>
		/// <returns>変換後 OverTime クラス インスタンス</returns>
		/// <remarks>
		///  OverTimeの型の 形式変換を行う
		/// </remarks>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
			ConvertOverTime(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime source,
				ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime dest)
		{
			// V0のOverTimeに変換する
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref dest);
		}
		#endregion


	}// class
}// namespace
