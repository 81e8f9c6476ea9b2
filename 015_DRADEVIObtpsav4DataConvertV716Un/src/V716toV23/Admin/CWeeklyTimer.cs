/*
 * Converts weekly timer settings, their per-day setting collections and the lunch-time and
 * overtime parameters from V716 to V23. Each method runs the V716-to-V30 converter for its type,
 * then hands that V30 result to the V30-to-V23 converter and returns the output. The three
 * single-object methods first make sure the caller's dest exists, so the second hop always
 * receives a non-null target. The list method has no dest and returns whatever the second hop
 * builds. No state is shared between methods.
 */
using _V716 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent;
using _V716Param = DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter;

using _V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent;
using _V30Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter;

using _V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent;
using _V23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV23.Admin
{
    using _V30CWeeklyTimer = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer;
    using _V30CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection;
    using _V30CLunchTime = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime;
    using _V30COverTime = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime;

    /// <summary>
    /// クラス名：CWeeklyTimer
    /// クラス説明：DataObjectV716.CWeeklyTimerからDataObjectV23.CWeeklyTimerへの変換を行う
    /// 更新履歴：
    ///     2017.04.25  新規作成
    ///     Ver7.1.0 対応
    /// </summary>
    public class CWeeklyTimer
    {
        /// <summary>
        /// メソッド名：ConvertItem
        /// メソッド説明：更新版から更新版への変換を行う
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static _V23.CWeeklyTimer ConvertItem(_V716.CWeeklyTimer source, ref _V23.CWeeklyTimer dest)
        {
            // The V30 intermediate starts null and is filled by the first hop through the ref
            // argument; it lives only for this call.
            _V30CWeeklyTimer v30 = null;
            _V30CWeeklyTimer v30Casted = V716toV30.Admin.CWeeklyTimer.ConvertItem(source, ref v30);
            // Creating the V23 timer here means the caller's variable holds an object after the
            // call even if it passed null, and the V30-to-V23 step is never handed a null target.
            // A non-null dest is passed on as it is.
            if (dest == null)
            {
                dest = new _V23.CWeeklyTimer();
            }
            _V23.CWeeklyTimer v23 = v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(v30Casted, ref dest);
            return v23;
        }

        /// <summary>
        /// メソッド名：ConvertList
        /// メソッド説明：更新版から更新版への変換を行う
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static _V23Param.CWeeklyTimerSettingCollection ConvertList(_V716Param.CWeeklyTimerSettingCollection sourceList)
        {
            // Unlike the other three methods, this one prepares nothing itself. Both hops return
            // their own collections, and only the V23 one is kept.
            _V30CWeeklyTimerSettingCollection v30 = V716toV30.Admin.CWeeklyTimer.ConvertList(sourceList);
            _V23Param.CWeeklyTimerSettingCollection v23 = v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(v30);
            return v23;
        }

        /// <summary>
        /// メソッド名：ConvertLunchTime
        /// メソッド説明：更新版から更新版への変換を行う
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static _V23Param.CLunchTime ConvertLunchTime(_V716Param.CLunchTime source, ref _V23Param.CLunchTime dest)
        {
            _V30CLunchTime v30 = null;
            _V30CLunchTime v30Casted = V716toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref v30);
            // This is the same guard as for the timer. A null dest is replaced by a new lunch-time
            // object before the second hop, and the ref parameter passes that object back to the
            // caller.
            if (dest == null)
            {
                dest = new _V23Param.CLunchTime();
            }
            _V23Param.CLunchTime v23 = v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(v30Casted, ref dest);
            return v23;
        }

        /// <summary>
        /// メソッド名：ConvertOverTime
        /// メソッド説明：更新版から更新版への変換を行う
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static _V23Param.COverTime ConvertOverTime(_V716Param.COverTime source, ref _V23Param.COverTime dest)
        {
            _V30COverTime v30 = null;
            _V30COverTime v30Casted = V716toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref v30);
            // The overtime parameter follows the same order: convert to V30 first, make sure dest
            // exists, then convert into it.
            if (dest == null)
            {
                dest = new _V23Param.COverTime();
            }
            _V23Param.COverTime v23 = v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(v30Casted, ref dest);
            return v23;
        }
    }
}
