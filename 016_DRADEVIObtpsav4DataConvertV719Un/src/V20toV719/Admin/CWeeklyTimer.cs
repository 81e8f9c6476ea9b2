/*
 * Converts Ver2.0 weekly timer settings, their setting collections and the lunch-time and overtime
 * parameters to Ver7.19. Every method forwards its input through the V2.0→V2.3, V2.3→V3.0 and
 * V3.0→V7.19 converters, nesting the calls so the innermost step runs first. Methods that take a
 * ref dest keep two null locals as ref destinations for the intermediate steps and pass only the
 * caller's dest to the final step.
 */
using System;

using DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV719.Admin;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV719.Common;

using CEnumDeviceDefine = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine;
using CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine;
using DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Common;

using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;
using V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V20toV719.Admin
{
    [CLSCompliant(false)]
    public class CWeeklyTimer
    {

        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer v23Timer = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer v30Timer = null;
            // Returns the result of V3.0→V7.19. That step's dest is the caller's ref argument, so
            // if the step assigns it, the caller sees the same final object.
            return V30toV719.Admin.CWeeklyTimer.ConvertItem(V23toV30.Admin.CWeeklyTimer.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, ref v23Timer), ref v30Timer), ref dest);
        }
        /// <summary>
        /// Converting a collection takes no destination. The method returns whatever collection the
        /// V3.0→V7.19 step produces from the V3.0 intermediate.
        /// </summary>
        public static CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            return V30toV719.Admin.CWeeklyTimer.ConvertList(V23toV30.Admin.CWeeklyTimer.ConvertList(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)));
        }

        /// <summary>
        /// Lunch time is converted on its own, separately from the timer as a whole, through the
        /// same three steps.
        /// </summary>
        public static CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref CLunchTime dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime v23LunchTime = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime v30LunchTime = null;
            return V30toV719.Admin.CWeeklyTimer.ConvertLunchTime(V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, ref v23LunchTime), ref v30LunchTime), ref dest);
        }

        /// <summary>
        /// Overtime follows the same pattern as lunch time, with its own pair of null intermediate
        /// locals.
        /// </summary>
        public static COverTime ConvertOverTime(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime source, ref COverTime dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime v23OverTime = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime v30OverTime = null;
            return V30toV719.Admin.CWeeklyTimer.ConvertOverTime(V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, ref v23OverTime), ref v30OverTime), ref dest);
        }

    }

}
