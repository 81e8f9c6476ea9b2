/*
 * Converts V23 weekly timer data, its settings collection, lunch time and overtime to V79 through
 * two chained stages: V23 to V30, then V30 to V79. The three methods that take a destination keep
 * a null V30 local as the first stage's by-ref slot. They pass the first stage's return value to
 * the second stage together with the caller's dest. The collection method needs no destination at
 * either stage.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V23toV79.Admin
{
    public class CWeeklyTimer
    {
        public static v4.DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer source, ref v4.DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // objV30 is never read after the inner call; the V30 to V79 stage receives the inner
            // call's return value instead.
            v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer objV30 = null;
            return v4.DataConvertV79.UnityToUnity.V30toV79.Admin.CWeeklyTimer.ConvertItem(
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, ref objV30),
                ref dest);
        }

        public static v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            // The collection has no destination argument, so the caller gets the V79 collection
            // only through the return value.
            return v4.DataConvertV79.UnityToUnity.V30toV79.Admin.CWeeklyTimer.ConvertList(
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source));
        }

        public static v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime objV30 = null;
            // Lunch time follows the same two-stage pattern as ConvertItem, with its own null V30
            // intermediate.
            return v4.DataConvertV79.UnityToUnity.V30toV79.Admin.CWeeklyTimer.ConvertLunchTime(
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref objV30),
                ref dest);
        }

        public static v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime source, ref v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime objV30 = null;
            // Overtime uses the same pattern again, with a separate null V30 intermediate, and the
            // caller's dest goes only to the second stage.
            return v4.DataConvertV79.UnityToUnity.V30toV79.Admin.CWeeklyTimer.ConvertOverTime(
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref objV30),
                ref dest);
        }
    }
}
