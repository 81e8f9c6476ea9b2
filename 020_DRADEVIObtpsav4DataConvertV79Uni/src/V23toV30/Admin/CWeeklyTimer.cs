/*
 * Forwards the weekly timer conversions from V23 to V30 to the v3 library converter with the same
 * method names, covering the timer itself, its settings collection, lunch time and overtime. No
 * value is inspected or altered here. Each method passes its arguments straight through, including
 * the by-ref destination, and returns the V30 object unchanged.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V23toV30.Admin
{
    public class CWeeklyTimer
    {
        public static v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer source, ref v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, ref dest);
        }

        /// <summary>
        /// The settings collection has no destination argument, so the caller receives only the
        /// collection the v3 converter returns.
        /// </summary>
        public static v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source);
        }

        public static v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // As with ConvertItem, dest is by ref, so a destination object replaced inside the v3
            // converter reaches the caller.
            return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref dest);
        }

        public static v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime source, ref v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref dest);
        }
    }
}
