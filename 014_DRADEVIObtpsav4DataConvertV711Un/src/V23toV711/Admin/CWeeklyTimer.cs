namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V23toV711.Admin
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
		public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Permanent.CWeeklyTimer
			ConvertItem (DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer source,
							ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Permanent.CWeeklyTimer dest)
		{
			// 最新のWeeklyTimerに変換する
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer objWeeklyTimerV30 = null;

			// The inner call converts into a local V30 timer, starting from null, and the outer
			// call writes the V711 result into the caller's dest. Each hop accepts only its own
			// source format, so V30 has to come before V711.
			return DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV711.Admin.CWeeklyTimer.ConvertItem(
					DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, ref objWeeklyTimerV30), ref dest);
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
		public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			ConvertList(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
		{
			// 最新のWeeklyTimerに変換する
			return DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV711.Admin.CWeeklyTimer.ConvertList(
					DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source));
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
		public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Permanent.Parameter.CLunchTime
			ConvertLunchTime(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime source,
				ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
		{
			// 最新のLunchTimeに変換する
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime objLunchTimeV30 = null;

			// Lunch time is chained the same way as the weekly timer. The V30 object is local, so
			// only the V711 dest and the return value reach the caller.
			return DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV711.Admin.CWeeklyTimer.ConvertLunchTime(
					DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref objLunchTimeV30), ref dest);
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
		public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Permanent.Parameter.COverTime
			ConvertOverTime(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime source,
				ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Permanent.Parameter.COverTime dest)
		{
			// 最新のOverTimeに変換する
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime objOverTimeV30 = null;

			// Overtime also goes V23 to V30 to V711. The intermediate object starts as null and
			// the inner converter fills it through ref.
			return DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV711.Admin.CWeeklyTimer.ConvertOverTime(
					DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref objOverTimeV30), ref dest);
		}
		#endregion


	}// class
}// namespace
