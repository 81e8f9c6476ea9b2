/*
 * Converts weekly timer settings, their setting collection, and their lunch-time and overtime
 * blocks from the V20 model to V50. Every method follows the same chain: the V20 object goes
 * through the V20toV23 converter, and that result goes through the V23toV30 converter. The
 * V30toV50 converter then takes that output, and its return value is handed back. No field is
 * touched in this class, so any change to how a value maps has to be made in one of the step
 * converters.
 */
using CWeeklyTimerOld = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer;
using CWeeklyTimerSettingCollectionOld = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection;
using CLunchTimeOld = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime;
using COverTimeOld = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime;
using CWeeklyTimerSettingOld = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting;
using CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection;
using CWeeklyTimerNew = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer;
using CLunchTime = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime;
using COverTime = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime;
using CWeeklyTimerSetting = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V20toV50.Admin
{
    /// <summary>
    /// 変換クラス
    /// </summary>
    public class CWeeklyTimer
    {
        /// <summary>
        /// <para>週間タイマー設定格納クラス(CWeeklyTimer)のオブジェクトのコピー</para>
        /// </summary>
        /// <param name="source">変更対象種別旧項目</param>
        /// <param name="dest">変更対象種別新項目</param>
        /// <remarks>
        /// 週間タイマー設定格納クラス(CWeeklyTimer)のオブジェクトのパラメータの
        /// コピーを行います。
        /// </remarks>
        public static CWeeklyTimerNew ConvertItem(CWeeklyTimerOld source, ref CWeeklyTimerNew dest)
        {
            // destV23 and destV30 start as null and act only as by-ref destinations for the
            // intermediate steps. Their contents afterwards are discarded, and the object each
            // step returns is what moves on. The caller's dest reaches only the last step, by ref,
            // so that step can assign it.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer destV23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer destV30 = null;
            return DataConvertV711.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, ref destV23), ref destV30), ref dest);
        }

        /// <summary>
        /// <para>週間タイマー設定詳細格納クラス(CWeeklyTimerSettingCollection)のオブジェクトのコピー</para>
        /// </summary>
        /// <param name="source">変更対象設定値旧</param>
        /// <remarks>
        /// 週間タイマー設定詳細格納クラス(CWeeklyTimerSettingCollection)のオブジェクトのパラメータの
        /// コピーを行います。
        /// </remarks>
        public static CWeeklyTimerSettingCollection ConvertList(CWeeklyTimerSettingCollectionOld source)
        {
            // The collection has no destination parameter, so each step's returned collection is
            // passed straight into the next. The three calls run innermost first, so V20toV23 runs
            // before V23toV30, and V30toV50 runs last.
            return DataConvertV711.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)));
        }

        /// <summary>
        /// <para>中断時間帯格納クラス(CLunchTime)のオブジェクトのコピー</para>
        /// </summary>
        /// <param name="source">変更対象設定値旧</param>
        /// <param name="dest">変更対象設定値新</param>
        /// <remarks>
        /// 中断時間帯格納クラス(CLunchTime)のオブジェクトのパラメータの
        /// コピーを行います。
        /// </remarks>
        public static CLunchTime ConvertLunchTime(CLunchTimeOld source, ref CLunchTime dest)
        {
            // The lunch-time block uses the same pattern as ConvertItem. Two null destinations are
            // thrown away for the intermediate versions, and the caller's dest is used for the
            // final one. The returned V50 object is what the caller should use.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime destV23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime destV30 = null;
            return DataConvertV711.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, ref destV23), ref destV30), ref dest);
        }

        /// <summary>
        /// <para>残業時間帯格納クラス(COverTime)のオブジェクトのコピー</para>
        /// </summary>
        /// <param name="source">変更対象設定値旧</param>
        /// <param name="dest">変更対象設定値新</param>
        /// <remarks>
        /// 残業時間帯格納クラス(COverTime)のオブジェクトのパラメータの
        /// コピーを行います。
        /// </remarks>
        public static COverTime ConvertOverTime(COverTimeOld source, ref COverTime dest)
        {
            // The overtime block is converted the same way. The result is whatever the V30toV50
            // step returns, and dest is passed by ref so that step can also assign the caller's
            // variable.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime destV23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime destV30 = null;
            return DataConvertV711.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, ref destV23), ref destV30), ref dest);
        }
    }
}
