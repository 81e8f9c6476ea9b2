/*
 * Converts V727 weekly timer data to V23, including the setting list, lunch-break time and premium
 * time, by chaining the V727→V30 converter into the V30→V23 converter. Unlike the address,
 * filtering, track and user item methods, which forward dest untouched, the item methods here
 * create the V23 destination themselves when the caller passes null. That way the second stage
 * never receives a null dest, and the caller's variable receives the new object through ref.
 */
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV30;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV23.Admin
{
    public class CWeeklyTimer
    {
        public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            ConvertItem(v4.DataObjectV727.Device.AdminSetting.Permanent.CWeeklyTimer source,
            ref v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // The first stage gets a null V30 target; its return value s, not dest30, is the
            // intermediate passed on.
            v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer dest30 = null;
            v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer s = DataConvertV727.UnityToUnity.V727toV30.Admin.CWeeklyTimer.ConvertItem(source, ref dest30);
            // A null dest is replaced with a new V23 timer before the V30→V23 call, so that call
            // always works on an existing object.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer();
            }
            return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(s, ref dest);
        }

        /// <summary>
        /// 配列をコピーします。
        /// </summary>
        public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ConvertList(v4.DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
        {
            // The list is converted whole in both stages with no destination argument; each
            // stage's returned list is the next stage's input.
            return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(v4.DataConvertV727.UnityToUnity.V727toV30.Admin.CWeeklyTimer.ConvertList(sourceList));
        }

        /// <summary>
        /// 昼外し時間設定をコピーします。
        /// </summary>
        public static v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ConvertLunchTime(DataObjectV727.Device.AdminSetting.Permanent.Parameter.CLunchTime source, 
            ref v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // Follows the same pattern as ConvertItem: a null V30 target, then the V23 lunch-time
            // object is created on demand.
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime dest30 = null;
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime s = DataConvertV727.UnityToUnity.V727toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref dest30);
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            }
            return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(s, ref dest);
        }

        /// <summary>
        /// 割増時間設定をコピーします。
        /// </summary>
        public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            ConvertOverTime(v4.DataObjectV727.Device.AdminSetting.Permanent.Parameter.COverTime source, ref v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            // Premium time follows the same two-stage order, and the V30→V23 call runs only after
            // dest has been made non-null.
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime dest30 = null;
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime s = DataConvertV727.UnityToUnity.V727toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref dest30);
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime();
            }
            return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(s, ref dest);
        }
    }
}
