/*
 * Converts a weekly timer setting from V3.4 to V7.16. ConvertItem ensures a destination exists,
 * copies the enable flag, and replaces the per-day settings list with a new collection. It then
 * passes the destination's current LunchTime and OverTime by ref to ConvertLunchTime and
 * ConvertOverTime, which fill those objects in place or create new ones when they are null. Last,
 * it copies the two permission flags.
 */
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V34toV716.Admin
{
    public class CWeeklyTimer
    {
        #region 週間タイマー独自定義変換Static関数群

        /// <summary>
        /// V3.4の週間タイマーをV7.16へ変換
        /// </summary>
        /// <param name="source">変換元V3.4の週間タイマー</param>
        /// <returns>変換後V7.16週間タイマー</returns>
        public static DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer source,
            ref DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // 指定なし
            if (dest == null)
            {
                // 変換先インスタンス生成
                dest = new DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer();
            }

            dest.IsEnable = source.IsEnable;
            // Both branches assign a new collection, so any entries already in the destination
            // list are dropped; an empty source gives an empty list.
            if (source.WeeklyTimerSettingList.Count == 0)
            {
                dest.WeeklyTimerSettingList = new DataObjectV716.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();

            }
            else
            {
                dest.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
            }
            { var refLunchTime = dest.LunchTime; dest.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); dest.LunchTime = refLunchTime; }
            { var refOverTime = dest.OverTime; dest.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); dest.OverTime = refOverTime; }
            // Permission is written field by field into the destination's existing object rather
            // than replaced, so that object must already exist.
            dest.Permission.FaxPrint = source.Permission.FaxPrint;
            dest.Permission.PcPrint = source.Permission.PcPrint;

            return dest;
        }

        /// <summary>
        /// Builds a new collection holding one new V7.16 setting per source entry, in the same
        /// order. Each setting gets its enable flag and day, and its on and off times copy enable,
        /// GMT direction, hour and minute. The OnTime and OffTime objects must exist after the
        /// setting's construction, because they are written into, not assigned.
        /// </summary>
        public static DataObjectV716.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            int count = 0;
            DataObjectV716.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection dest = new DataObjectV716.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();

            for (count = 0; count <= (source.Count - 1); count++)
            {
                DataObjectV716.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting data = new DataObjectV716.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting();
                data.IsEnable = source[count].IsEnable;
                data.Week = source[count].Week;
                data.OnTime.Enable = source[count].OnTime.Enable;
                data.OnTime.GmtDirection = source[count].OnTime.GmtDirection;
                data.OnTime.Hour = source[count].OnTime.Hour;
                data.OnTime.Minute = source[count].OnTime.Minute;
                data.OffTime.Enable = source[count].OffTime.Enable;
                data.OffTime.GmtDirection = source[count].OffTime.GmtDirection;
                data.OffTime.Hour = source[count].OffTime.Hour;
                data.OffTime.Minute = source[count].OffTime.Minute;
                dest.Add(data);
            }

            return dest;
        }

        /// <summary>
        /// Fills the given lunch time or a new one when it is null. The on and off times are copied
        /// into the destination's existing time objects.
        /// </summary>
        public static DataObjectV716.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DataObjectV716.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV716.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            }

            dest.IsEnable = source.IsEnable;
            dest.OnTime.Enable = source.OnTime.Enable;
            dest.OnTime.GmtDirection = source.OnTime.GmtDirection;
            dest.OnTime.Hour = source.OnTime.Hour;
            dest.OnTime.Minute = source.OnTime.Minute;
            dest.OffTime.Enable = source.OffTime.Enable;
            dest.OffTime.GmtDirection = source.OffTime.GmtDirection;
            dest.OffTime.Hour = source.OffTime.Hour;
            dest.OffTime.Minute = source.OffTime.Minute;

            return dest;
        }

        /// <summary>
        /// Fills the given overtime or a new one when it is null, copying the enable flag, the
        /// password and the password enable flag as they are.
        /// </summary>
        public static DataObjectV716.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DataObjectV716.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV716.Device.AdminSetting.Permanent.Parameter.COverTime();
            }

            dest.IsEnable = source.IsEnable;
            dest.Password = source.Password;
            dest.IsPasswordEnable = source.IsPasswordEnable;

            return dest;
        }
        #endregion
    }
}
