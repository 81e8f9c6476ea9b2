/*
 * Converts weekly-timer settings, their lunch-time and overtime parts, and the timer setting list
 * from V711 to V20, stepping through V30 and V23. The three single-object methods share one
 * pattern: two null intermediates feed the V711-to-V30 and V30-to-V23 steps, then dest is created
 * if null, and then the V23-to-V20 step writes into it. The list method only chains the three list
 * converters.
 */
using V30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV20.Admin
{
    public class CWeeklyTimer
    {
        public static v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(v4.DataObjectV711.Device.AdminSetting.Permanent.CWeeklyTimer source, ref v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer V23WeeklyTimer = null;
            v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer V30WeeklyTimer = null;
            // V23WeeklyTimer is the ref destination of the second step, while V23WeeklyTimer2
            // holds what that step returns; only the returned object is passed on.
            v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer V23WeeklyTimer2 = V30toV23.Admin.CWeeklyTimer.ConvertItem(V711toV30.Admin.CWeeklyTimer.ConvertItem(source, ref V30WeeklyTimer), ref V23WeeklyTimer);
            // A caller may pass a null dest. It is replaced here with a new V20 object, and
            // because dest is by ref, the caller sees that same new object.
            if (dest == null)
            {
                dest = new v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer();
            }
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(V23WeeklyTimer2, ref dest);
        }
        public static v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(v4.DataObjectV711.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
        {
            // Returns a V20 setting collection built from the intermediate V30 and V23
            // collections, which are dropped afterwards.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(V30toV23.Admin.CWeeklyTimer.ConvertList(V711toV30.Admin.CWeeklyTimer.ConvertList(sourceList)));
        }
        public static v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(v4.DataObjectV711.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime V23LunchTime = null;
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime V30LunchTime = null;
            // Same two-step chain as ConvertItem; V23LunchTime2, the returned object, is what
            // reaches the final step.
            v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime V23LunchTime2 = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(V711toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref V30LunchTime), ref V23LunchTime);
            // Same null guard as ConvertItem, so the V23-to-V20 step always gets a V20 lunch-time
            // object to fill.
            if (dest == null)
            {
                dest = new v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            }
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(V23LunchTime2, ref dest);
        }
        public static v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(v4.DataObjectV711.Device.AdminSetting.Permanent.Parameter.COverTime source, ref v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime V23OverTime = null;
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime V30OverTime = null;
            // Same chain again for overtime; the ref intermediates are not used after this line.
            v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime V23OverTime2 = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(V711toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref V30OverTime), ref V23OverTime);
            // Same null guard, so a caller passing null receives the new object through the ref
            // parameter.
            if (dest == null)
            {
                dest = new v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime();
            }
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(V23OverTime2, ref dest);
        }
    }
}
