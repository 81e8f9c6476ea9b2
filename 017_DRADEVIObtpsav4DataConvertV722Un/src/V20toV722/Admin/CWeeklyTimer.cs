using System;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Permanent.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V20toV722.Admin
{
    /// <summary>
    /// WeeklyTimer convert class
    /// </summary>
    public class CWeeklyTimer
    {
        /// <summary>
        /// Convert CWeeklyTimer v2.0 to v7.22
        /// </summary>
        /// <param name="source">source object( CWeeklyTimer v2.0 )</param>
        /// <param name="dest">destinate object( CWeeklyTimer v7.22 )</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // The v2.3 and v3.0 intermediate timers live only in these locals. The caller sees
            // only dest.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer destV23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer destV30 = null;

            // The order is fixed: v2.0 to v2.3, then v3.0, then v7.22. Each step consumes the
            // previous step's result.
            return V30toV722.Admin.CWeeklyTimer.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, ref destV23), ref destV30), ref dest);
        }

        /// <summary>
        /// Convert CWeeklyTimerSettingCollection v2.0 to v7.22
        /// </summary>
        /// <param name="source">source object( CWeeklyTimerSettingCollection v2.0 )</param>
        /// <returns>CWeeklyTimerSettingCollection v7.22 object</returns>
        public static CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            // The setting list takes the same three steps. Each step returns a new collection
            // rather than filling one passed in.
            return V30toV722.Admin.CWeeklyTimer.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)));
        }

        /// <summary>
        /// Convert CLunchTime v2.0 to v7.22
        /// </summary>
        /// <param name="source">source object( CLunchTime v2.0 )</param>
        /// <param name="dest">destinate object( CLunchTime v7.22 )</param>
        /// <returns></returns>
        public static CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref CLunchTime dest)
        {
            // The intermediate lunch times stay local, so only the v7.22 result reaches the caller
            // through dest.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime destV23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime destV30 = null;

            // Same three-step order as ConvertItem.
            return V30toV722.Admin.CWeeklyTimer.ConvertLunchTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, ref destV23), ref destV30), ref dest);
        }

        /// <summary>
        /// Convert COverTime v2.0 to v7.22
        /// </summary>
        /// <param name="source">source object( COverTime v2.0 )</param>
        /// <param name="dest">destinate object( COverTime v7.22 )</param>
        /// <returns></returns>
        public static COverTime ConvertOverTime(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime source, ref COverTime dest)
        {
            // The intermediate overtime objects stay local, so only the v7.22 result reaches the
            // caller through dest.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime destV23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime destV30 = null;

            // Same three-step order as ConvertItem.
            return V30toV722.Admin.CWeeklyTimer.ConvertOverTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, ref destV23), ref destV30), ref dest);
        }
    }
}
