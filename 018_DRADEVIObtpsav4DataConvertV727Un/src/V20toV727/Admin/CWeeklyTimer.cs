/*
 * Converts weekly timer settings from the V20 model to the V727 model: the whole timer, its list
 * of timer settings, the lunch-time part and the overtime part. Every method is a three-step chain
 * through the same-named V20-to-V23, V23-to-V30 and V30-to-V727 converters, so the field mappings
 * live in those converters. In the ref-style methods, intermediate results are locals dropped
 * after being passed on, and only the final stage receives the caller's dest. ConvertList takes no
 * dest and returns the last stage's collection.
 */
using V2 = DRADEVIO.bt.psa.v2;
using V3 = DRADEVIO.bt.psa.v3;
using V20 = DRADEVIO.bt.psa.v2.DataObject;
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using V30 = DRADEVIO.bt.psa.v4.DataObjectV727;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V20toV727.Admin
{
    /// <summary>
    /// 週間タイマー情報変換クラス
    /// </summary>
    public class CWeeklyTimer
    {
        /// <summary>
        /// 週間タイマー情報項目変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換先</returns>
        public static V30.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(
            V20.Device.AdminSetting.Permanent.CWeeklyTimer source, ref V30.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // Read innermost first: the V20 source becomes a V23 object, that becomes a V30
            // object, and the V727 converter writes that into dest. The v23 and v30 locals are
            // passed by ref but not read again here.
            V23.Device.AdminSetting.Permanent.CWeeklyTimer v23 = null;
            V3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer v30 = null;
            return V30toV727.Admin.CWeeklyTimer.ConvertItem(
                V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(
                V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, ref v23), ref v30)
                , ref dest);
        }

        /// <summary>
        /// 週間タイマー設定情報List変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換先</returns>
        public static V30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ConvertList(V20.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            // Collection conversion without a target: each stage returns the collection that the
            // next stage reads.
            return V30toV727.Admin.CWeeklyTimer.ConvertList(
                V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(
                V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)));
        }

        /// <summary>
        /// 週間タイマー昼休み時間項目変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換先</returns>
        public static V30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ConvertLunchTime(V20.Device.AdminSetting.Permanent.Parameter.CLunchTime source,
                             ref V30.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // Same chain as ConvertItem, applied to the lunch-time part alone.
            V23.Device.AdminSetting.Permanent.Parameter.CLunchTime v23 = null;
            V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime v30 = null;
            return V30toV727.Admin.CWeeklyTimer.ConvertLunchTime(
                V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(
                V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, ref v23),
                ref v30), ref dest);
        }

        /// <summary>
        /// 週間タイマー残業項目変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換先</returns>
        public static V30.Device.AdminSetting.Permanent.Parameter.COverTime
            ConvertOverTime(V20.Device.AdminSetting.Permanent.Parameter.COverTime source,
                            ref V30.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            // Same chain again for the overtime part; dest is handed only to the V727 stage.
            V23.Device.AdminSetting.Permanent.Parameter.COverTime v23 = null;
            V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime v30 = null;
            return V30toV727.Admin.CWeeklyTimer.ConvertOverTime(
                V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(
                V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, ref v23),
                ref v30), ref dest);
        }
    }
}
