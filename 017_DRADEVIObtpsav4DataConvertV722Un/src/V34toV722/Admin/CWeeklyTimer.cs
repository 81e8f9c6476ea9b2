/*
 * Copies a weekly timer setting from V34 to V722. ConvertItem creates the destination when it is
 * null, copies the enable flag and replaces the day list through ConvertList. It then passes the
 * destination's current lunch-time and overtime sub-objects as ref arguments to ConvertLunchTime
 * and ConvertOverTime, and copies the print permission in place. Each helper writes into the
 * object passed in, or into a new one when that is null, and returns it, so the caller stores
 * either the same reference or a fresh one.
 */
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common;
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V34toV722.Admin
{
    /// <summary>
    /// 週間タイマー情報
    /// </summary>
    public class CWeeklyTimer
    {
        /// <summary>
        /// 要素変換処理
        /// </summary>
        /// <param name="source">対象</param>
        /// <param name="dest">出力用クラス</param>
        /// <returns>変換結果</returns>
        public static DataObjectV722.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(
            DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer source
            , ref DataObjectV722.Device.AdminSetting.Permanent.CWeeklyTimer dest
            )
        {
            // 多重取り込み対応
            if (dest == null)
            {
                // Creates the timer when the caller passed null; because dest is ref, the caller's
                // variable gets it too.
                dest = new DataObjectV722.Device.AdminSetting.Permanent.CWeeklyTimer();
            }

            // 週間タイマー
            DataObjectV722.Device.AdminSetting.Permanent.CWeeklyTimer destWork = dest;
            destWork.IsEnable = source.IsEnable;
            // Unlike the IP filter ranges, the day list is replaced rather than appended to: an
            // empty source gives a new empty collection and any other source a new collection from
            // ConvertList, so earlier entries in dest are dropped either way.
            if (source.WeeklyTimerSettingList.Count == 0)
            {
                destWork.WeeklyTimerSettingList
                    = new DataObjectV722.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();
            }
            else
            {
                destWork.WeeklyTimerSettingList
                    = ConvertList(source.WeeklyTimerSettingList);
            }

            // 昼休み設定
            { var refLunchTime = destWork.LunchTime; destWork.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); destWork.LunchTime = refLunchTime; }

            // 残業時間 
            { var refOverTime = destWork.OverTime; destWork.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); destWork.OverTime = refOverTime; }

            // 印刷権限
            DataObjectV722.Device.AdminSetting.Permanent.Parameter.CPermission varPermission = destWork.Permission;
            // Permission is written field by field into the object dest already holds; only the
            // fax and PC print rights are copied.
            varPermission.FaxPrint = source.Permission.FaxPrint;
            varPermission.PcPrint = source.Permission.PcPrint;
            return dest;
        }

        /// <summary>
        /// 週間タイマーリスト変換処理
        /// </summary>
        /// <param name="source">変換前</param>
        /// <returns>変換結果</returns>
        public static DataObjectV722.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(
            DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source
            )
        {
            // ConvertList always returns a new collection with one new setting per source entry,
            // in the same order; for an empty source the loop does not run and the collection
            // stays empty, so the empty branch in ConvertItem gives the same result.
            int index = 0;
            // 週間タイマーリスト
            DataObjectV722.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection varTimerList
                = new DataObjectV722.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();
            for (index = 0; index <= source.Count - 1; index++)
            {
                // 作業用変数
                DataObjectV722.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting destWork1 = new DataObjectV722.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting();
                destWork1.IsEnable = source[index].IsEnable;
                destWork1.Week = source[index].Week;

                // 機能動作制限解除時間
                DataObjectV722.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting varTimer = destWork1;
                // 開始
                DataObjectV722.Device.Common.CCommonTimeAccessValue varOnTime = destWork1.OnTime;
                // OnTime and OffTime are taken from the newly created setting and filled in place,
                // so they rely on its constructor supplying them; enable flag, GMT direction, hour
                // and minute copy unchanged.
                varOnTime.Enable = source[index].OnTime.Enable;
                varOnTime.GmtDirection = source[index].OnTime.GmtDirection;
                varOnTime.Hour = source[index].OnTime.Hour;
                varOnTime.Minute = source[index].OnTime.Minute;

                // 終了
                DataObjectV722.Device.Common.CCommonTimeAccessValue varOffTime = varTimer.OffTime;
                // varTimer is the same object as destWork1, so this OffTime belongs to the setting
                // being built.
                varOffTime.Enable = source[index].OffTime.Enable;
                varOffTime.GmtDirection = source[index].OffTime.GmtDirection;
                varOffTime.Hour = source[index].OffTime.Hour;
                varOffTime.Minute = source[index].OffTime.Minute;

                // The setting is added only after both of its times are filled.
                varTimerList.Add(destWork1);
            }
            return varTimerList;
        }

        /// <summary>
        /// 昼休み設定変換処理
        /// </summary>
        /// <param name="source">変換前</param>
        /// <param name="dest">変換後領域</param>
        /// <returns>変換後</returns>
        public static DataObjectV722.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(
            DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime source
            , ref DataObjectV722.Device.AdminSetting.Permanent.Parameter.CLunchTime dest
            )
        {
            // 多重取り込み対応
            if (dest == null)
            {
                // Creates the lunch setting when ConvertItem passed a null sub-object; otherwise
                // the existing one is overwritten and returned.
                dest = new DataObjectV722.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            }

            // 昼休み設定
            DataObjectV722.Device.AdminSetting.Permanent.Parameter.CLunchTime destWork2 = dest;
            destWork2.IsEnable = source.IsEnable;

            // 開始
            DataObjectV722.Device.Common.CCommonTimeAccessValue varOnTime = destWork2.OnTime;
            // Start and end times are copied field by field into the nested time objects of dest,
            // with no conversion of hour, minute or GMT direction.
            varOnTime.Enable = source.OnTime.Enable;
            varOnTime.GmtDirection = source.OnTime.GmtDirection;
            varOnTime.Hour = source.OnTime.Hour;
            varOnTime.Minute = source.OnTime.Minute;

            // 終了
            DataObjectV722.Device.Common.CCommonTimeAccessValue varOffTime = destWork2.OffTime;
            varOffTime.Enable = source.OffTime.Enable;
            varOffTime.GmtDirection = source.OffTime.GmtDirection;
            varOffTime.Hour = source.OffTime.Hour;
            varOffTime.Minute = source.OffTime.Minute;
            return dest;
        }

        /// <summary>
        /// 残業時間設定変換処理
        /// </summary>
        /// <param name="source">変換前</param>
        /// <param name="dest">変換後領域</param>
        /// <returns>変換後</returns>
        public static DataObjectV722.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(
            DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime source
            , ref DataObjectV722.Device.AdminSetting.Permanent.Parameter.COverTime dest
            )
        {
            // 多重取り込み対応
            if (dest == null)
            {
                // Creates the overtime setting only when the passed sub-object is null; otherwise
                // its fields are overwritten in place.
                dest = new DataObjectV722.Device.AdminSetting.Permanent.Parameter.COverTime();
            }
            DataObjectV722.Device.AdminSetting.Permanent.Parameter.COverTime destWork3 = dest;
            destWork3.IsEnable = source.IsEnable;
            // The password is copied as given, together with its enable flag.
            destWork3.Password = source.Password;
            destWork3.IsPasswordEnable = source.IsPasswordEnable;
            return dest;
        }
    }
}
