/*
 * Upgrades v2 weekly timer settings, their setting lists, lunch times and overtime entries to the
 * V711 model. No method adds logic of its own. Each feeds the source to the V20toV23 converter,
 * passes that result to V23toV30, then to V30toV711, and returns what the last one gives back.
 * Single-object methods thread ref holders through the chain, while ConvertList works purely on
 * return values.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V20toV711.Admin
{
    public class CWeeklyTimer
    {
        public static v4.DataObjectV711.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer source, ref v4.DataObjectV711.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // These start null, so the V23 and V30 stages receive no existing target. The caller's
            // dest is handed only to the final V711 stage.
            v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer _v2Object = null;
            v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer _v3Object = null;
            return v4.DataConvertV711.UnityToUnity.V30toV711.Admin.CWeeklyTimer.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, ref _v2Object), ref _v3Object), ref dest);
        }

        public static v4.DataObjectV711.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            // There is no dest parameter here: the collection is created by the chain and
            // returned.
            return v4.DataConvertV711.UnityToUnity.V30toV711.Admin.CWeeklyTimer.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)));
        }

        public static v4.DataObjectV711.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref v4.DataObjectV711.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // Uses the same three-stage chain as ConvertItem, applied to the lunch time part of a
            // timer setting.
            v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime _v2Object = null;
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime _v3Object = null;
            return v4.DataConvertV711.UnityToUnity.V30toV711.Admin.CWeeklyTimer.ConvertLunchTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, ref _v2Object), ref _v3Object), ref dest);
        }

        public static v4.DataObjectV711.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime source, ref v4.DataObjectV711.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            // Overtime follows the identical pattern. The holders are locals, so the
            // intermediate-version objects never reach the caller.
            v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime _v2Object = null;
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime _v3Object = null;
            return v4.DataConvertV711.UnityToUnity.V30toV711.Admin.CWeeklyTimer.ConvertOverTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, ref _v2Object), ref _v3Object), ref dest);
        }
    }

}
