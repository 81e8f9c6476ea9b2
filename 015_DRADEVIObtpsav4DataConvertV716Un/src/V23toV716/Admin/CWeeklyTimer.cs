/// <summary>
/// CWeeklyTimer クラスの実装ファイル
/// </summary>
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V23toV716.Admin
{
    /// <summary>
    /// Converts V23 weekly timer data and its parameter objects to V716 in two stages each. The v3
    /// library produces a V30 object, which the V30-to-V716 converter turns into the result.
    /// </summary>
    public class CWeeklyTimer
    {
        #region パブリック メソッド
        /// <summary>
        /// [週間タイマー] データ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer source,
            ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer Src1 = null;
            // The V30 timer starts as null, is passed by ref and is taken from the return value.
            // The caller's dest is forwarded only to the V716 step, so it never holds the V30
            // object.
            Src1 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, ref Src1);

            // If the V30 step throws, this call never runs and the caller's dest is left as it
            // was.
            return DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Admin.CWeeklyTimer.ConvertItem(Src1, ref dest);
        }

        /// <summary>
        /// [週間タイマー] 特定設定のデータ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection dest = null;

            // The settings collection has no caller target. The V30 collection comes from the
            // return value, and the local named dest is that intermediate, which the V716 step
            // converts into the returned collection.
            dest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source);

            return DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Admin.CWeeklyTimer.ConvertList(dest);
        }

        /// <summary>
        /// [週間タイマー] 特定設定のデータ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime source,
            ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime Src1 = null;

            // Lunch-time settings follow the same null-start, ref-and-return pattern as
            // ConvertItem, so one parameter object can be converted without a whole weekly timer.
            Src1 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref Src1);

            return DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Admin.CWeeklyTimer.ConvertLunchTime(Src1, ref dest);
        }

        /// <summary>
        /// [週間タイマー] 特定設定のデータ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime source,
            ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime Src1 = null;

            // Overtime settings use the same two steps. Because each stage's returned object feeds
            // the next, changing either converter's return type means changing the intermediate
            // declared above.
            Src1 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref Src1);

            return DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Admin.CWeeklyTimer.ConvertOverTime(Src1, ref dest);
        }
        #endregion
    }
}
