/*
 * Converts weekly timer data from the v2.0 model to v5.0 without any mapping of its own. Each
 * public method nests the v2.0-to-v2.3, v2.3-to-v3.0 and v3.0-to-v5.0 converters of the same name,
 * innermost first. The whole timer, its per-weekday list, the lunch-break time and the
 * out-of-hours usable time each go through a separate chain. A change to one stage's rules
 * therefore reaches the v5.0 result through every method here that calls that stage.
 */
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter;


namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V20toV50.Admin
{
    /// <summary>
    /// タイマー情報変換処理
    /// </summary>
    public class CWeeklyTimer
    {
        #region パブリック処理

        /// <summary>
        /// タイマー情報設定に変換するメソッドを指します。
        /// </summary>
        /// <param name="source">[IN]タイマー情報設定（変換前データ）</param>
        /// <param name="dest">[OUT]タイマー情報設定（変換後データ）</param>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // These are null-initialised scratch targets for the two middle stages. Each is passed
            // by ref, but the method returns the outer call's result rather than these locals.
            v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer v23Temp = null;
            v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer v30temp = null;

            // Read the nesting from the inside out: the v20 source becomes a v23 object, that
            // becomes a v30 object, and the v30 object plus the caller's dest produce the v50
            // timer.
            return V30toV50.Admin.CWeeklyTimer.ConvertItem(
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(
                    v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, ref v23Temp), ref v30temp), ref dest);
        }

        /// <summary>
        /// タイマー曜日毎リストに変換するメソッドを指します。
        /// </summary>
        /// <param name="source">[IN]タイマー曜日毎リスト（変換前データ）</param>
        /// <returns>変換後データを返却します。</returns>
        public static CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            // Unlike the item methods, the list path has no dest; every stage returns its own
            // collection.
            return V30toV50.Admin.CWeeklyTimer.ConvertList(
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(
                    v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)));
        }

        /// <summary>
        /// タイマー昼休み時間に変換するメソッドを指します。
        /// </summary>
        /// <param name="source">[IN]タイマー昼休み時間（変換前データ）</param>
        /// <param name="dest">[OUT]タイマー昼休み時間（変換後データ）</param>
        public static CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime v23Temp = null;
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime v30temp = null;

            // The returned lunch time comes from the last stage, and that stage alone decides
            // whether dest is filled as well.
            return V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(
                    v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, ref v23Temp), ref v30temp), ref dest);
        }

        /// <summary>
        /// タイマー時間外使用可能時間に変換するメソッドを指します。
        /// </summary>
        /// <param name="source">[IN]タイマー時間外使用可能時間（変換前データ）</param>
        /// <param name="dest">[OUT]タイマー時間外使用可能時間（変換後データ）</param>
        public static COverTime ConvertOverTime(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime v23Temp = null;
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime v30temp = null;

            // This is the same three-stage chain as ConvertLunchTime, applied to the over-time
            // window.
            return V30toV50.Admin.CWeeklyTimer.ConvertOverTime(
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(
                    v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, ref v23Temp), ref v30temp), ref dest);
        }
        #endregion
    }
}
