/*
 * Converts V23 weekly timer data to V722: the timer, its setting collection, and its lunch time
 * and overtime parameters. Every method runs the DataConvertV30 V23 to V30 converter first and
 * passes its return value to the matching V30 to V722 converter. A change to either stage
 * therefore affects every conversion here.
 */
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin;
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.Admin;
using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30;
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V23toV722.Admin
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
		public static DataObjectV722.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DataObjectV722.Device.AdminSetting.Permanent.CWeeklyTimer dest)
		{
			// objV30 starts null and serves only as the ref target of the first step; it is not
			// read afterwards.
			DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer objV30 = null;
			// The inner call runs first, and the caller's dest is passed by ref only to the V30 to
			// V722 step, which may replace it.
			return DataConvertV722.UnityToUnity.V30toV722.Admin.CWeeklyTimer.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, ref objV30), ref dest);
		}

		/// <summary>
		/// CWeeklyTimerSettingCollection(リスト)
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		public static DataObjectV722.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
							ConvertList(DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
		{
			// Collections need no destination: the V30 collection returned by the first step is
			// the sole input of the second.
			return DataConvertV722.UnityToUnity.V30toV722.Admin.CWeeklyTimer.ConvertList(DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source));
		}

		/// <summary>
		/// CLunchTime
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static DataObjectV722.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime source
																						, ref DataObjectV722.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
		{
			// This uses the same null-holder pattern as ConvertItem, for the lunch time parameter.
			DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime objV30 = null;
			return DataConvertV722.UnityToUnity.V30toV722.Admin.CWeeklyTimer.ConvertLunchTime(DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref objV30), ref dest);
		}
		/// <summary>
		/// COverTime
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static DataObjectV722.Device.AdminSetting.Permanent.Parameter.COverTime
						ConvertOverTime(DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime source
										, ref DataObjectV722.Device.AdminSetting.Permanent.Parameter.COverTime dest)
		{
			// Overtime follows the same two-step pattern, with dest reaching only the final step.
			DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime objV30 = null;
			return DataConvertV722.UnityToUnity.V30toV722.Admin.CWeeklyTimer.ConvertOverTime(DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref objV30), ref dest);
		}
		#endregion

	}
}
