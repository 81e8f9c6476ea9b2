/*
 * Converts V23 weekly timer data to V77 through two chained stages, V23-to-V30 then V30-to-V77.
 * This covers the whole timer, its setting collection, and its lunch-time and overtime parts. Each
 * V30 result exists only between the two calls.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V23toV77.Admin
{
	public class CWeeklyTimer
	{
		public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.CWeeklyTimer dest)
		{
			// The intermediate starts as null and is passed by reference to the first stage; the
			// value that stage returns, not this local, is what the second stage converts.
			psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer cweeklyTimer = null;
			return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, ref cweeklyTimer), ref dest);
		}
		public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
		{
			// With no dest on either side, the returned collection is whatever the V30-to-V77
			// stage produces from the V30 collection.
			return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source));
		}
		public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
		{
			// Lunch time and overtime follow the ConvertItem pattern: a discarded null V30 local
			// for the first stage, and the caller's dest passed by reference to the second.
			psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime clunchTime = null;
			return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref clunchTime), ref dest);
		}
		public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.COverTime dest)
		{
			psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime coverTime = null;
			return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref coverTime), ref dest);
		}
	}
}
