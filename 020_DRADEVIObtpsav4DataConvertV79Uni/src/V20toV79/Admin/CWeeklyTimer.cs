/*
 * Converts weekly timer settings from the v2 model into the v7.9 model. This covers the whole
 * timer, its collection of timer settings, and its lunch-time and overtime parts. Each method is a
 * three-stage chain through the v2-to-v2.3, v2.3-to-v3.0 and v3.0-to-v7.9 converters. The
 * innermost call runs first, and each stage's return value is the next stage's input. Intermediate
 * destinations are null locals, and only the final stage sees the caller's destination.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V20toV79.Admin
{
    using DataObject = DRADEVIO.bt.psa.v2.DataObject;
    using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
    using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
    using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;
    using DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30;

    /// <summary>
    /// 週間タイマー変換クラス
    /// </summary>
    public class CWeeklyTimer
    {
        #region 情報

        /// <summary>
        /// オブジェクトコピー処理
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        /// <param name="dest">変換後オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DataObject.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // These null locals are passed by ref, giving the v2.3 and v3.0 stages no existing
            // timer object to fill.
            DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer dest23 = null;
            DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer dest30 = null;
            // dest is forwarded by ref, so any object the v7.9 stage assigns to it replaces the
            // caller's variable as well as being returned.
            return DataConvertV79.UnityToUnity.V30toV79.Admin.CWeeklyTimer.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, ref dest23), ref dest30), ref dest);
        }

        /// <summary>
        /// オブジェクトコピー処理
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV79.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            // The settings collection has no destination parameter, so each stage returns its own
            // collection and the v7.9 one goes straight back to the caller.
            return DataConvertV79.UnityToUnity.V30toV79.Admin.CWeeklyTimer.ConvertList(DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)));
        }

        /// <summary>
        /// オブジェクトコピー処理
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        /// <param name="dest">変換後オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV79.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DataObjectV79.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // This uses the same pattern as ConvertItem but for the lunch-time part alone, so that
            // part can be converted without converting the whole timer.
            DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime dest23 = null;
            DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime dest30 = null;
            // Only the v7.9 stage gets the caller's dest by ref; the v2.3 and v3.0 lunch-time
            // objects exist only inside this expression.
            return DataConvertV79.UnityToUnity.V30toV79.Admin.CWeeklyTimer.ConvertLunchTime(DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, ref dest23), ref dest30), ref dest);
        }

        /// <summary>
        /// オブジェクトコピー処理
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        /// <param name="dest">変換後オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV79.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DataObject.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DataObjectV79.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            // Overtime follows the same chain, with null intermediate targets handed to the v2.3
            // and v3.0 stages.
            DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime dest23 = null;
            DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime dest30 = null;
            // Both the returned object and the caller's dest come from the v7.9 stage, because
            // dest is passed to it by ref.
            return DataConvertV79.UnityToUnity.V30toV79.Admin.CWeeklyTimer.ConvertOverTime(DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, ref dest23), ref dest30), ref dest);
        }

        #endregion
    }
}
