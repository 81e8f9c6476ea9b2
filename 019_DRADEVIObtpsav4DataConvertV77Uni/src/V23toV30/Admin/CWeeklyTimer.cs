/*
 * Forwards V23 weekly timer data to the DataConvertV30 converters. The whole timer, its setting
 * collection, and its lunch-time and overtime parts each have a wrapper with the same parameters
 * as the method it calls.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V23toV30.Admin
{
	public class CWeeklyTimer
	{
		/// <summary>
		/// dest is passed by reference, so if the V30 converter assigns a replacement object, the
		/// caller's variable receives it.
		/// </summary>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer dest)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, ref dest);
		}
		/// <summary>
		/// The collection wrapper has no dest argument; the returned collection is whatever the V30
		/// converter builds.
		/// </summary>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source);
		}
		/// <summary>
		/// The lunch-time and overtime wrappers follow the same by-reference dest convention as
		/// ConvertItem.
		/// </summary>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref dest);
		}
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime dest)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref dest);
		}
	}
}
