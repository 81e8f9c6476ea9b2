/*
 * Converts the weekly timer and its lunch-time, overtime and setting-list parts from V79 to V23
 * through an intermediate V30 form. Each single-item method first runs the V79toV30 converter with
 * a null placeholder. It then makes sure the caller's dest exists before passing it by ref to the
 * V30toV23 converter, whose result is returned. The list method chains the two list converters and
 * has no dest object.
 */
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV30;
using V30DataObject = DRADEVIO.bt.psa.v3.DataObjectV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV23.Admin
{
    /// <summary>
    /// 無商標 変換 V79(CWeeklyTimer) -> V23(CWeeklyTimer)
    /// </summary>
    public class CWeeklyTimer
    {
        public static v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer source, ref v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            V30DataObject.Device.AdminSetting.Permanent.CWeeklyTimer unknown = null;
            // The V30 intermediate does not depend on dest, so it is built before dest is checked.
            V30DataObject.Device.AdminSetting.Permanent.CWeeklyTimer v30Dest = V79toV30.Admin.CWeeklyTimer.ConvertItem(source, ref unknown);

            // A null dest is replaced with a new V23 timer. Because dest is ref, the caller's
            // variable receives that instance, and the second step never gets a null target.
            if (dest == null)
            {
                dest = new v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer();
            }

            return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(v30Dest, ref dest);
        }

        public static v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
        {
            return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(V79toV30.Admin.CWeeklyTimer.ConvertList(sourceList));
        }

        public static v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            V30DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime unknown = null;
            V30DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime v30Dest = V79toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref unknown);

            if (dest == null)
            {
                // Same rule as for the timer: a null dest becomes a fresh V23 lunch-time object
                // that the caller's variable also receives.
                dest = new v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            }

            return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(v30Dest, ref dest);
        }

        public static v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.COverTime source, ref v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            V30DataObject.Device.AdminSetting.Permanent.Parameter.COverTime unknown = null;
            V30DataObject.Device.AdminSetting.Permanent.Parameter.COverTime v30Dest = V79toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref unknown);

            if (dest == null)
            {
                // Same rule again for overtime: a caller that passes a variable holding null gets
                // the new object in that variable.
                dest = new v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime();
            }

            return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(v30Dest, ref dest);
        }
    }
}
