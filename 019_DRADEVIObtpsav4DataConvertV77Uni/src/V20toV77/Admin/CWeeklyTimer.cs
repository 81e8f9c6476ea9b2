/*
 * Converts v2 weekly timer settings, their setting collection, lunch-time and overtime values to
 * the v77 model. Each method feeds its input through V20toV23, then V23toV30, then V30toV77, and
 * each step's output becomes the next step's input. Methods that take dest give each intermediate
 * step its own local by ref and pass only the caller's dest to the last step. ConvertList works on
 * a collection and has no dest. No values are computed in this class, so all mapping rules sit in
 * the chained converters.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V20toV77.Admin
{
    /// <summary>週間タイマー設定変換クラス</summary>
    public class CWeeklyTimer
    {
        /// <summary>
        /// 週間タイマー設定を変換する
        /// </summary>
        /// <param name="source">原本</param>
        /// <param name="dest">変換後</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // The v23 and v30 locals exist only to meet the ref parameters of the middle steps and
            // are not used after the call.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer _oTimer23 = default(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer);
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer _oTimer30 = default(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer);
            // Innermost first: source goes to v23 through _oTimer23, v23 to v30 through _oTimer30,
            // then v30 to v77 through dest, and the object the last step returns is the result.
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.CWeeklyTimer _rtValue = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, ref _oTimer23), ref _oTimer30), ref dest);
            return _rtValue;
        }

        /// <summary>
        /// 週間タイマー設定を変換する
        /// </summary>
        /// <param name="source">原本</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            // Converts the whole setting collection in one pass of the chain, so no per-item loop
            // is needed here.
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _rtValue = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)));
            return _rtValue;
        }

        /// <summary>
        /// 昼休み時間を変換する
        /// </summary>
        /// <param name="source">原本</param>
        /// <param name="dest">変換後</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // Lunch time follows the same three-step chain with its own v23 and v30 holders, so it
            // shares no state with ConvertItem.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime _oLunch23 = default(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime);
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime _oLunch30 = default(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime);
            // The caller's dest reaches only the V30toV77 step, so that step decides whether the
            // caller's variable is filled in place or replaced.
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CLunchTime _rtValue = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, ref _oLunch23), ref _oLunch30), ref dest);
            return _rtValue;
        }

        /// <summary>
        /// 残業時間を変換する
        /// </summary>
        /// <param name="source">原本</param>
        /// <param name="dest">変換後</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            // Overtime uses the same pattern, and the holders are fresh locals on each call, so
            // repeated calls carry no data between them.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime _oOver23 = default(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime);
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime _oOver30 = default(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime);
            // Return the V30toV77 result rather than rely on dest, because the return value is
            // what this method hands back as the converted overtime.
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.COverTime _rtValue = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, ref _oOver23), ref _oOver30), ref dest);
            return _rtValue;
        }
    }
}
