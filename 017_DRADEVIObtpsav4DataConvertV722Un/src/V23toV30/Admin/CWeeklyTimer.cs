/*
 * Exposes the V23 to V30 weekly timer conversions: the timer itself, its setting collection, and
 * the lunch time and overtime parameters. Each method forwards to the same-named method of the
 * DataConvertV30 Admin CWeeklyTimer converter and returns its result unchanged, adding no logic of
 * its own.
 */
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin;
using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30;
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V23toV30.Admin
{
	public class CWeeklyTimer
	{
		#region ConvertItem

		/// <summary>
		/// CWeeklyTimer(単品)
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
								ConvertItem(DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer source
											, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer dest)
		{
			// dest is forwarded by ref, so the converter may replace the caller's object; treat
			// the returned timer as the result.
			return DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, ref dest);
		}

		/// <summary>
		/// CWeeklyTimerSettingCollection(リスト)
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		public static DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
									ConvertList(DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
		{
			// The list conversion takes no destination and yields its collection only through the
			// return value.
			return DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source);
		}

		/// <summary>
		/// CLunchTime
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
									ConvertLunchTime(DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime source
													, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
		{
			// Lunch time is converted as a parameter object of its own, apart from ConvertItem,
			// and dest again travels by ref.
			return DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref dest);
		}

		/// <summary>
		/// COverTime
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
								ConvertOverTime(DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime source
												, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime dest)
		{
			// This follows the same pattern as ConvertLunchTime, forwarding the overtime parameter
			// and its ref destination.
			return DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref dest);
		}
		#endregion
	}
}
