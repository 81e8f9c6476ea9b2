/*
 * Converts weekly-timer settings from the V2.0 object model to V5.0 by chaining three existing
 * single-step converters: V2.0 to V2.3, V2.3 to V3.0, and V3.0 to V5.0. Four entry points follow
 * this one pattern: the whole timer, its setting list, the lunch-time block and the over-time
 * block. Each step's return value is passed to the next. The two intermediate destinations are
 * local nulls passed by ref. Only the caller's dest reaches the final step, where it is passed by
 * ref too.
 */
using DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V20toV50.Admin
{
    /// <summary>
    /// WeeklyTimerデータクラス
    /// V2.0のオブジェクトをV5.0のオブジェクトへ変換する。
    /// </summary>
    public class CWeeklyTimer
    {
        /// <summary>
        /// WeeklyTimerを変換する。
        /// </summary>
        /// <param name="source">WeeklyTimer</param>
        /// <param name="dest">変換結果の格納先オブジェクト</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // Local ref destination for the V2.0 to V2.3 step. It is not read after the chain;
            // only the returned object moves on.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer objV23 = null;
            // Local ref destination for the V2.3 to V3.0 step, handled like objV23.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer objV30 = null;
            // Evaluated innermost first: V2.0 to V2.3, then V2.3 to V3.0, then V3.0 to V5.0. The
            // caller's dest is given by ref to the last step, so the caller's variable can be
            // reassigned there.
            return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem(
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(
                        source,
                        ref objV23),
                        ref objV30),
                        ref dest);
        }

        /// <summary>
        /// リスト情報を変換する。
        /// </summary>
        /// <param name="source">リスト情報</param>
        /// <returns>変換結果</returns>
        public static CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            // The setting list goes through the same three steps. Each step returns a new
            // collection, and the V5.0 one is returned to the caller.
            return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(
                    DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(
                    source)));
        }

        /// <summary>
        /// ShortSleepTime(昼休み時間帯)を変換する。
        /// </summary>
        /// <param name="source">昼休み時間帯</param>
        /// <param name="dest">変換結果の格納先オブジェクト</param>
        /// <returns>変換結果</returns>
        public static CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref CLunchTime dest)
        {
            // Intermediate ref destination for the V2.3 lunch-time object; it stays local.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime objV23 = null;
            // Intermediate ref destination for the V3.0 lunch-time object; it stays local.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime objV30 = null;
            // Same chain order as ConvertItem, applied to the lunch-time block alone. This lets
            // callers convert that part without converting a whole timer.
            return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(
                        source,
                        ref objV23),
                        ref objV30),
                        ref dest);
        }

        /// <summary>
        /// LongSleepOverTime(スリープ延長設定)を変換する。
        /// </summary>
        /// <param name="source">スリープ延長設定</param>
        /// <param name="dest">変換結果の格納先オブジェクト</param>
        /// <returns>変換結果</returns>
        public static COverTime ConvertOverTime(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime source, ref COverTime dest)
        {
            // Intermediate ref destination for the V2.3 over-time object; it stays local.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime objV23 = null;
            // Intermediate ref destination for the V3.0 over-time object; it stays local.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime objV30 = null;
            // Same chain order as the other methods, applied to the over-time block. Only the last
            // step writes to the caller's dest.
            return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime(
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(
                        source,
                        ref objV23),
                        ref objV30),
                        ref dest);
        }
    }
}
