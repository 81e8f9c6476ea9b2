/*
 * Forwards V23-to-V30 conversion of the permanent admin weekly timer and its parts to the V3
 * V23toV30 Admin CWeeklyTimer converter. The parts are the setting collection, lunch time and
 * overtime. Each method is a single pass-through call, so conversion rules, null handling and what
 * lands in dest all come from that converter. The item and part methods take a ref dest, while the
 * collection method works from the source alone.
 */
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent;
using V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin;
using V30Data = DRADEVIO.bt.psa.v3.DataObjectV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V23toV30.Admin
{
    //====================================================================
    //クラス機能 ：スクリプト化ツール 用の変換クラス
    //作成者     ：--------
    //作成日     ：--------
    //====================================================================

    #region CWeeklyTimer

    /// <summary>
    /// スクリプト化ツール 用の変換クラス
    /// </summary>
    public class CWeeklyTimer
    {
        //--------------------------------------------------------------------
        // メソッド
        //--------------------------------------------------------------------

        #region ConvertItem
        /// <summary>
        /// WeeklyTimer変換処理
        /// </summary>
        /// <param name="source">V23.CWeeklyTimer系</param>
        /// <param name="dest">V30.CWeeklyTimer系</param>
        /// <returns>V30.CWeeklyTimer系</returns>
        public static V30Data.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(V23.CWeeklyTimer source, ref V30Data.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // Passing dest by ref lets the V3 converter fill or replace the caller's object. The
            // returned V30 timer comes from the same call.
            return V30.CWeeklyTimer.ConvertItem(source, ref dest);
        }
        #endregion

        #region ConvertList
        /// <summary>
        /// WeeklyTimerSettingCollection変換処理
        /// </summary>
        /// <param name="source">V23.CWeeklyTimerSetting系</param>
        /// <returns>V30.CWeeklyTimerSetting系</returns>
        public static V30Data.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(V23.Parameter.CWeeklyTimerSettingCollection source)
        {
            // No destination is supplied here; the V30 setting collection is simply the V3
            // converter's return value.
            return V30.CWeeklyTimer.ConvertList(source);
        }
        #endregion

        #region ConvertLunchTime
        /// <summary>
        /// LunchTime変換処理
        /// </summary>
        /// <param name="source">V23.CLunchTime系</param>
        /// <param name="dest">V30.CLunchTime系</param>
        /// <returns>V30.CLunchTime系</returns>
        public static V30Data.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(V23.Parameter.CLunchTime source, ref V30Data.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // Lunch time can be converted on its own, without the whole weekly timer. dest is
            // forwarded by ref, as in ConvertItem.
            return V30.CWeeklyTimer.ConvertLunchTime(source, ref dest);
        }
        #endregion

        #region ConvertOverTime
        /// <summary>
        /// OverTime変換処理
        /// </summary>
        /// <param name="source">V23.COverTime系</param>
        /// <param name="dest">V30.COverTime系</param>
        /// <returns>V30.COverTime系</returns>
        public static V30Data.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(V23.Parameter.COverTime source, ref V30Data.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            // Mirrors ConvertLunchTime for the overtime part, with the same by-ref forwarding of
            // dest and the result returned unchanged.
            return V30.CWeeklyTimer.ConvertOverTime(source, ref dest);
        }
        #endregion
    }
    #endregion
}
