/*
 * Converts V23 weekly timer settings to V727 in two steps. The v3 DataConvertV30 converter first
 * produces V30, and this assembly's V30toV727 CWeeklyTimer then produces V727. The same chain
 * covers the whole timer, its settings collection, and the lunch-time and overtime parameters on
 * their own. Methods with a ref dest create a null V30 local as the first step's target and pass
 * only the caller's dest to the second step.
 */
using Source = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent;
using Dest = DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V23toV727.Admin
{
    public class CWeeklyTimer
    {
        /// <summary>
        /// CWeeklyTimerをV23からV727へ変換する
        /// </summary>
        /// <param name="source">変換前データ</param>
        /// <param name="dest">変換後データ</param>
        /// <returns>変換後データ</returns>
        public static Dest.CWeeklyTimer ConvertItem(Source.CWeeklyTimer source, ref Dest.CWeeklyTimer dest)
        {
            // The V30 timer exists only between the two calls. The caller receives the V727 object
            // as the return value, and also through dest if the second step assigns it.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer destV30 = null;
            return UnityToUnity.V30toV727.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, ref destV30), ref dest);
        }

        /// <summary>
        /// CWeeklyTimerSettingCollectionをV23からV727へ変換する
        /// </summary>
        /// <param name="source">変換前データ</param>
        /// <returns>変換後データ</returns>
        public static Dest.Parameter.CWeeklyTimerSettingCollection ConvertList(CWeeklyTimerSettingCollection source)
        {
            // Collections need no scratch local. Each step returns its collection, and the V30
            // collection is passed straight on.
            return UnityToUnity.V30toV727.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source));
        }

        /// <summary>
        /// CLunchTimeをV23からV727へ変換する
        /// </summary>
        /// <param name="source">変換前データ</param>
        /// <param name="dest">変換後データ</param>
        /// <returns>変換後データ</returns>
        public static Dest.Parameter.CLunchTime ConvertLunchTime(CLunchTime source, ref Dest.Parameter.CLunchTime dest)
        {
            // The same null V30 scratch as in ConvertItem, typed for the lunch-time parameter.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime destV30 = null;
            return UnityToUnity.V30toV727.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref destV30), ref dest);
        }

        /// <summary>
        /// COverTimeをV23からV727へ変換する
        /// </summary>
        /// <param name="source">変換前データ</param>
        /// <param name="dest">変換後データ</param>
        /// <returns>変換後データ</returns>
        public static Dest.Parameter.COverTime ConvertOverTime(COverTime source, ref Dest.Parameter.COverTime dest)
        {
            // Overtime follows the lunch-time pattern, with its own V30-typed scratch local.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime destV30 = null;
            return UnityToUnity.V30toV727.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref destV30), ref dest);
        }
    }
}
