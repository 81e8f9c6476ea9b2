/*
 * Converts V727 weekly timer settings, their setting collections, and their lunch-time and
 * overtime parameters down to the V20 model through the V727-to-V30, V30-to-V23 and V23-to-V20
 * converters. Each of the three single-object methods first runs the two earlier stages to get a
 * V23 object, then creates the caller's dest if it is null before calling the last stage. As a
 * result the V20 stage always receives a non-null dest. ConvertList only chains the three
 * collection converters and takes no destination.
 */
using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;
using V2 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent;
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent;
using V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent;
using V7XX = DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV20.Admin
{
    /// <summary>
    /// 省エネタイマ
    /// </summary>
    public class CWeeklyTimer
    {
        #region ConvertItem
        /// <summary>
        /// 入力元である DataObjectV727.CWeeklyTimer から DataObjectV20.Device.AdminSetting.Permanent.CWeeklyTimerに変換する
        /// </summary>
        /// <param name="source">入力元である DataObjectV727.CWeeklyTimer</param>
        /// <param name="dest">設定対象の DataObjectV20.Device.AdminSetting.Permanent.CWeeklyTimer</param>
        /// <returns>変換した DataObjectV20.Device.AdminSetting.Permanent.CWeeklyTimer</returns>
        public static V2.CWeeklyTimer ConvertItem(V7XX.CWeeklyTimer source, ref V2.CWeeklyTimer dest)
        {
            // These are the by-ref destination slots for the V30-to-V23 and V727-to-V30 stages.
            // They start as null and are not read afterwards.
            V23.CWeeklyTimer v2 = null;
            V30.CWeeklyTimer orgar = null;
            // The chain is split so the V30 and V23 results are ready in converted before the dest
            // check; this puts the null check just ahead of the last stage.
            V23.CWeeklyTimer converted = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(
                    DataConvertV727.UnityToUnity.V727toV30.Admin.CWeeklyTimer.ConvertItem(source, ref orgar), ref v2);

            // If the caller passed no dest, a new V20 timer is made. Because dest is ref, the
            // caller's own variable then refers to this object too.
            if (dest == null)
            {
                dest = new V2.CWeeklyTimer();
            }

            // The V23 result and the now non-null dest go to the last stage, still by ref, so that
            // stage may fill dest or replace it.
            return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(converted, ref dest);
        }
        #endregion
        #region ConvertList
        /// <summary>
        /// 入力元である DataObjectV727.CWeeklyTimerSettingCollection から DataObjectV20.Device.AdminSetting.Permanent.CWeeklyTimerSettingCollectionに変換する
        /// </summary>
        /// <param name="sourceList">入力元である DataObjectV727.CWeeklyTimerSettingCollection</param>
        /// <returns>変換した DataObjectV20.Device.AdminSetting.Permanent.CWeeklyTimerSettingCollection</returns>
        public static V2.Parameter.CWeeklyTimerSettingCollection ConvertList(V7XX.Parameter.CWeeklyTimerSettingCollection sourceList)
        {
            // The collection goes through all three collection converters innermost-first with no
            // destination, so a new V20 collection is always returned.
            return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(
                    DataConvertV727.UnityToUnity.V727toV30.Admin.CWeeklyTimer.ConvertList(sourceList)));
        }
        #endregion
        #region ConvertLunchTime
        /// <summary>
        /// 入力元である DataObjectV727.CLunchTime から DataObjectV20.Device.AdminSetting.Permanent.CLunchTimeに変換する
        /// </summary>
        /// <param name="source">入力元である DataObjectV727.CLunchTime</param>
        /// <param name="dest">設定対象の DataObjectV20.Device.AdminSetting.Permanent.CLunchTime</param>
        /// <returns>変換した DataObjectV20.Device.AdminSetting.Permanent.CLunchTime</returns>
        public static V2.Parameter.CLunchTime ConvertLunchTime(V7XX.Parameter.CLunchTime source, ref V2.Parameter.CLunchTime dest)
        {
            // These are the null destination slots for the two earlier lunch-time stages; only
            // their chained return values are used.
            V23.Parameter.CLunchTime v2 = null;
            V30.Parameter.CLunchTime orgar = null;
            // The V727-to-V30 and V30-to-V23 lunch-time conversions run first, so the V23 value is
            // ready before dest is checked.
            V23.Parameter.CLunchTime converted = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(
                    DataConvertV727.UnityToUnity.V727toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref orgar), ref v2);

            // As in ConvertItem, a missing dest is created here, and the caller's ref variable is
            // set to the new object, before the V20 stage runs.
            if (dest == null)
            {
                dest = new V2.Parameter.CLunchTime();
            }

            // The final V23-to-V20 lunch-time stage receives the non-null dest by ref and returns
            // the V20 lunch time.
            return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(converted, ref dest);

        }
        #endregion
        #region ConvertOverTime
        /// <summary>
        /// 入力元である DataObjectV727.COverTime から DataObjectV20.Device.AdminSetting.Permanent.COverTimeに変換する
        /// </summary>
        /// <param name="source">入力元である DataObjectV727.COverTime</param>
        /// <param name="dest">設定対象の DataObjectV20.Device.AdminSetting.Permanent.COverTime</param>
        /// <returns>変換した DataObjectV20.Device.AdminSetting.Permanent.COverTime</returns>
        public static V2.Parameter.COverTime ConvertOverTime(V7XX.Parameter.COverTime source, ref V2.Parameter.COverTime dest)
        {
            // These are the null destination slots for the first two overtime stages, following
            // the same pattern as the lunch-time conversion.
            V23.Parameter.COverTime v2 = null;
            V30.Parameter.COverTime orgar = null;
            V23.Parameter.COverTime converted = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(
                    DataConvertV727.UnityToUnity.V727toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref orgar), ref v2);

            // A null dest is replaced with a new V20 overtime object, so the last stage never gets
            // null and the caller's variable receives the new object.
            if (dest == null)
            {
                dest = new V2.Parameter.COverTime();
            }

            // The V23 overtime value is converted into dest by the V23-to-V20 stage, whose result
            // is returned.
            return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(converted, ref dest);
        }
        #endregion
    }
}
