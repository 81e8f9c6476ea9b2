/*
 * Converts the permanent admin weekly timer and its parts from V23 to V719 by way of V30. Every
 * method calls the V3 V23toV30 Admin converter first, then hands its result to the V4 V30toV719
 * Admin converter. The item and part methods use a null local as the first step's by-ref
 * destination and pass the caller's dest only to the second step. The collection method chains
 * return values alone.
 */
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent;
using V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin;
using V30Data = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent;

using V719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V23toV719.Admin
{
    using V30toV719 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV719.Admin;
    /// <summary>
    /// スクリプト化ツール 用の変換クラス
    /// </summary>
    public class CWeeklyTimer
    {

        #region ConvertItem和V23系
        /// <summary>
        /// WeeklyTimer変換処理
        /// </summary>
        /// <param name="source">V23.CWeeklyTimer系</param>
        /// <param name="dest">V719.CWeeklyTimer系</param>
        /// <returns>V719.CWeeklyTimer系</returns>
        public static V719.CWeeklyTimer ConvertItem(V23.CWeeklyTimer source, ref V719.CWeeklyTimer dest)
        {
            // Despite its name, v23 holds the V30 timer type. It starts null, and the returned
            // v30, not this local, is what moves on.
            V30Data.CWeeklyTimer v23 = null;
            var v30 = V30.CWeeklyTimer.ConvertItem(source, ref v23);
            // Only here does the caller's dest take part, by ref, so the V30-to-V719 converter can
            // set the caller's variable.
            var v71 = V30toV719.CWeeklyTimer.ConvertItem(v30, ref dest);
            return v71;
        }
        #endregion

        #region ConvertList和V30系
        /// <summary>
        /// WeeklyTimerSettingCollection変換処理
        /// </summary>
        /// <param name="source">V23.CWeeklyTimerSetting系</param>
        /// <returns>V719.CWeeklyTimerSetting系</returns>
        public static V719.Parameter.CWeeklyTimerSettingCollection ConvertList(V23.Parameter.CWeeklyTimerSettingCollection source)
        {
            // There are no destinations at either step; the V30 collection returned by the first
            // call is the only input to the second.
            var v30 = V30.CWeeklyTimer.ConvertList(source);
            var v30toV30 = V30toV719.CWeeklyTimer.ConvertList(v30);
            return v30toV30;
        }
        #endregion

        #region ConvertLunchTime
        /// <summary>
        /// LunchTime変換処理
        /// </summary>
        /// <param name="source">V23.CLunchTime系</param>
        /// <param name="dest">V719.CLunchTime系</param>
        /// <returns>V719.CLunchTime系</returns>
        public static V719.Parameter.CLunchTime ConvertLunchTime(V23.Parameter.CLunchTime source, ref V719.Parameter.CLunchTime dest)
        {
            // Lunch time follows the item pattern: a null V30 local for the first step, then the
            // caller's dest by ref in the second.
            V30Data.Parameter.CLunchTime v30 = null;
            var tmp = V30.CWeeklyTimer.ConvertLunchTime(source, ref v30);
            var v30toV30 = V30toV719.CWeeklyTimer.ConvertLunchTime(tmp, ref dest);
            return v30toV30;
        }
        #endregion

        #region ConvertOverTime
        /// <summary>
        /// OverTime変換処理
        /// </summary>
        /// <param name="source">V23.COverTime系</param>
        /// <param name="dest">V719.COverTime系</param>
        /// <returns>V719.COverTime系</returns>
        public static V719.Parameter.COverTime ConvertOverTime(V23.Parameter.COverTime source, ref V719.Parameter.COverTime dest)
        {
            // Overtime uses the same two-step pattern as lunch time.
            V30Data.Parameter.COverTime v30 = null;
            var tmp = V30.CWeeklyTimer.ConvertOverTime(source, ref v30);
            var  v30toV30 = V30toV719.CWeeklyTimer.ConvertOverTime(tmp, ref dest);
            return v30toV30;
        }
        #endregion
    }
}
