/// <summary>
/// CWeeklyTimer クラスの実装ファイル
/// </summary>
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V23toV30.Admin
{
    /// <summary>
    /// [週間タイマー] データ変換
    /// </summary>
    public class CWeeklyTimer
    {
        #region パブリック メソッド
        /// <summary>
        /// [週間タイマー] データ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer source,
            ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // Each method in this class forwards its arguments unchanged to the same-named method
            // in the v3 library's V23-to-V30 weekly timer converter and returns that result. Ref
            // targets stay by ref, so any replacement made there reaches the caller.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, ref dest);
        }

        /// <summary>
        /// [週間タイマー] 特定設定のデータ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            // The settings collection has no target parameter, so the returned collection comes
            // entirely from the v3 converter.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source);
        }

        /// <summary>
        /// [週間タイマー] 昼休み設定のデータ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime source,
            ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // Lunch-time and overtime parameters have their own entry points, so a caller can
            // convert one parameter object without a whole weekly timer.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref dest);
        }

        /// <summary>
        /// [週間タイマー] 時間外設定のデータ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime source,
            ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            // This follows the same ref pattern as ConvertLunchTime: whether dest is null or an
            // existing object, its handling is decided by the v3 converter alone.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref dest);
        }
        #endregion
    }
}
