/*
 * Forwards V23-to-V30 conversion to the matching methods of the v3 DataConvertV30 CWeeklyTimer
 * converter. It covers the weekly timer setting, its collection of timer entries, and its
 * lunch-time and overtime parameters. Unaliased parameter types resolve to the V23
 * Permanent.Parameter namespace imported above, while results use the V30 Dest alias.
 */
using Source = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent;
using Dest = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V23toV30.Admin
{
    public class CWeeklyTimer
    {
        /// <summary>
        /// CWeeklyTimerをV23からV30へ変換する
        /// </summary>
        /// <param name="source">変換前データ</param>
        /// <param name="dest">変換後データ</param>
        /// <returns>変換後データ</returns>
        public static Dest.CWeeklyTimer ConvertItem(Source.CWeeklyTimer source, ref Dest.CWeeklyTimer dest)
        {
            // ConvertItem, ConvertLunchTime and ConvertOverTime pass dest by ref. Any object the
            // v3 converter assigns to dest therefore reaches the caller, in addition to being
            // returned.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, ref dest);
        }

        /// <summary>
        /// CWeeklyTimerSettingCollectionをV23からV30へ変換する
        /// </summary>
        /// <param name="source">変換前データ</param>
        /// <returns>変換後データ</returns>
        public static Dest.Parameter.CWeeklyTimerSettingCollection ConvertList(CWeeklyTimerSettingCollection source)
        {
            // ConvertList has no dest parameter, so the returned V30 collection is its only
            // output.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source);
        }

        /// <summary>
        /// CLunchTimeをV23からV30へ変換する
        /// </summary>
        /// <param name="source">変換前データ</param>
        /// <param name="dest">変換後データ</param>
        /// <returns>変換後データ</returns>
        public static Dest.Parameter.CLunchTime ConvertLunchTime(CLunchTime source, ref Dest.Parameter.CLunchTime dest)
        {
            // Forwarded unchanged, including a null source or dest. Both the returned object and
            // the ref dest come from the v3 converter.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref dest);
        }

        /// <summary>
        /// COverTimeをV23からV30へ変換する
        /// </summary>
        /// <param name="source">変換前データ</param>
        /// <param name="dest">変換後データ</param>
        /// <returns>変換後データ</returns>
        public static Dest.Parameter.COverTime ConvertOverTime(COverTime source, ref Dest.Parameter.COverTime dest)
        {
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref dest);
        }
    }
}
