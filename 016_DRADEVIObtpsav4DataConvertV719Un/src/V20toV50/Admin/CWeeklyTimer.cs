/*
 * Upgrades weekly timer settings from the v2.0 object model to v5.0: the timer item, its
 * collection of timer entries, and the lunch-time and overtime parameters. Each method nests the
 * v2.0-to-v2.3, v2.3-to-v3.0 and v3.0-to-v5.0 converters of the same name. The innermost call
 * takes the v2.0 source and each return value becomes the argument of the next, so a change in one
 * stage's behavior flows through to the result. Where a method has a dest parameter, it is passed
 * by ref only into the final stage.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V20toV50.Admin
{
    public class CWeeklyTimer
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // These are ref targets for the first two stages. They are null going in and are not
            // read afterwards, so the caller gets only the return value and dest.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer v = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer v2 = null;
            return DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, ref v), ref v2), ref dest);
        }
        /// <summary>
        /// The collection path takes no ref arguments; each stage returns a collection of its own
        /// version, which is passed straight on.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)));
        }
        /// <summary>
        /// Lunch time here, and overtime below, follow the same three-stage nesting as ConvertItem,
        /// each with its own intermediate locals.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime v = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime v2 = null;
            return DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, ref v), ref v2), ref dest);
        }
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime v = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime v2 = null;
            return DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, ref v), ref v2), ref dest);
        }
    }
}
