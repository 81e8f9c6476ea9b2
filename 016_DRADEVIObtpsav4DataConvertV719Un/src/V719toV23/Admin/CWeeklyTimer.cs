/*
 * Converts V719 weekly timer settings to V2.3: the timer item, the timer-setting list, and the
 * lunch time and overtime parameters. Each is passed through the V719toV30 converter and then the
 * V30toV23 converter. The three methods that take a dest make sure it is non-null before the
 * second stage runs, so that stage always receives an existing V2.3 object rather than null.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV23.Admin
{
    /// <summary>
    /// 管理者設定－Weekly Timerをコンバートするクラスの定義
    /// </summary>
    public class CWeeklyTimer
    {
        /// <summary>
        /// 管理者設定－WeeklyTimerの情報をV2へ変更
        /// </summary>
        public static v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DataObjectV719.Device.AdminSetting.Permanent.CWeeklyTimer source,
            ref v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // The ref variable starts as null, but the method keeps the returned object in v30_2
            // and passes that on; v30 is not read afterwards.
            v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer v30 = null;
            v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer v30_2 =
                V719toV30.Admin.CWeeklyTimer.ConvertItem(source, ref v30);

            // A missing destination is created here, so callers may pass null and the second stage
            // is still handed a V2.3 object.
            if (dest == null)
                dest = new v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer();

            return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(
                v30_2,
                ref dest);

        }

        /// <summary>
        /// 管理者設定－WeeklyTimerの情報をV2へ変更
        /// </summary>
        public static v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(
            DataObjectV719.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
        {
            // The list conversion has no destination argument; the result is whatever the second
            // stage returns for the V3.0 collection.
            return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(
                V719toV30.Admin.CWeeklyTimer.ConvertList(sourceList));
        }

        /// <summary>
        /// 管理者設定－WeeklyTimerの情報をV2へ変更
        /// </summary>
        public static v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(
            DataObjectV719.Device.AdminSetting.Permanent.Parameter.CLunchTime source,
            ref v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // Follows the same pattern as ConvertItem. The V3.0 lunch time is taken from the
            // return value, and a null dest is replaced with a new object before the second stage.
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime v30 = null;
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime v30_2 =
                V719toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref v30);

            if (dest == null)
                dest = new v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime();

            return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(
                v30_2, ref dest);
        }


        /// <summary>
        /// 管理者設定－WeeklyTimerの情報をV2へ変更
        /// </summary>
        public static v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(
            DataObjectV719.Device.AdminSetting.Permanent.Parameter.COverTime source,
            ref v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            // Overtime follows the same two-stage path, with the same null-dest handling as lunch
            // time.
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime v30 = null;
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime v30_2 =
                V719toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref v30);

            if (dest == null)
                dest = new v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime();

            return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(
                v30_2, ref dest);
        }
    }
}
