/*
 * Converts a V40 weekly timer setting into its V722 form. ConvertItem creates the destination when
 * it is null and copies the enable flag and the permission flags. It replaces the weekly setting
 * list with a fresh one from ConvertList. It passes the destination's current lunch time and
 * overtime objects to ConvertLunchTime and ConvertOverTime, which fill them in place or create
 * them when null. Time values inside each setting are copied field by field into the destination's
 * own on-time and off-time objects.
 */
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Permanent.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V40toV722.Admin
{
    public class CWeeklyTimer
    {
        public static DataObjectV722.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(
          DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer source,
          ref DataObjectV722.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            if (dest == null)
                dest = new DataObjectV722.Device.AdminSetting.Permanent.CWeeklyTimer();
            DataObjectV722.Device.AdminSetting.Permanent.CWeeklyTimer weeklyTimer = dest;
            weeklyTimer.IsEnable = source.IsEnable;
            // The list is always replaced, not merged: an empty source yields a new empty
            // collection and any other source a new converted one, so earlier destination entries
            // are dropped.
            if (source.WeeklyTimerSettingList.Count == 0)
                weeklyTimer.WeeklyTimerSettingList = new CWeeklyTimerSettingCollection();
            else
                weeklyTimer.WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList);
            { var refLunchTime = weeklyTimer.LunchTime; weeklyTimer.LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, ref refLunchTime); weeklyTimer.LunchTime = refLunchTime; }
            { var refOverTime = weeklyTimer.OverTime; weeklyTimer.OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, ref refOverTime); weeklyTimer.OverTime = refOverTime; }
            // Permission is written in place on the object the destination already holds, so only
            // FaxPrint and PcPrint change.
            CPermission permission = weeklyTimer.Permission;
            permission.FaxPrint = source.Permission.FaxPrint;
            permission.PcPrint = source.Permission.PcPrint;
            return dest;
        }

        /// <summary>
        /// Returns a new collection in source order; for example, a source of 3 settings gives num
        /// = 2, and indexes 0, 1 and 2 are converted.
        /// </summary>
        public static CWeeklyTimerSettingCollection ConvertList(DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            CWeeklyTimerSettingCollection timerSettingCollection = new CWeeklyTimerSettingCollection();
            int num = source.Count - 1;
            int index2 = 0;
            while (index2 <= num)
            {
                CWeeklyTimerSetting weeklyTimerSetting1 = new CWeeklyTimerSetting();
                weeklyTimerSetting1.IsEnable = source[index2].IsEnable;
                weeklyTimerSetting1.Week = source[index2].Week;
                // weeklyTimerSetting2 is the same object as weeklyTimerSetting1, so the off time
                // below lands on the setting that is added.
                CWeeklyTimerSetting weeklyTimerSetting2 = weeklyTimerSetting1;
                // Enable, GMT direction, hour and minute are copied onto the on-time object the
                // new setting already holds rather than replacing it.
                DataObjectV722.Device.Common.CCommonTimeAccessValue onTime = weeklyTimerSetting1.OnTime;
                onTime.Enable = source[index2].OnTime.Enable;
                onTime.GmtDirection = source[index2].OnTime.GmtDirection;
                onTime.Hour = source[index2].OnTime.Hour;
                onTime.Minute = source[index2].OnTime.Minute;
                DataObjectV722.Device.Common.CCommonTimeAccessValue offTime = weeklyTimerSetting2.OffTime;
                offTime.Enable = source[index2].OffTime.Enable;
                offTime.GmtDirection = source[index2].OffTime.GmtDirection;
                offTime.Hour = source[index2].OffTime.Hour;
                offTime.Minute = source[index2].OffTime.Minute;
                timerSettingCollection.Add(weeklyTimerSetting1);
                ++index2;
            }
            return timerSettingCollection;
        }

        /// <summary>
        /// ConvertItem hands over its LunchTime through a local variable, since a property cannot
        /// be passed by ref. It then stores that local back, and the local holds the same object as
        /// the return value.
        /// </summary>
        public static CLunchTime ConvertLunchTime(
          DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime source,
          ref DataObjectV722.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            if (dest == null)
                dest = new DataObjectV722.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            DataObjectV722.Device.AdminSetting.Permanent.Parameter.CLunchTime lunchTime = dest;
            lunchTime.IsEnable = source.IsEnable;
            DataObjectV722.Device.Common.CCommonTimeAccessValue onTime = lunchTime.OnTime;
            onTime.Enable = source.OnTime.Enable;
            onTime.GmtDirection = source.OnTime.GmtDirection;
            onTime.Hour = source.OnTime.Hour;
            onTime.Minute = source.OnTime.Minute;
            DataObjectV722.Device.Common.CCommonTimeAccessValue offTime = lunchTime.OffTime;
            offTime.Enable = source.OffTime.Enable;
            offTime.GmtDirection = source.OffTime.GmtDirection;
            offTime.Hour = source.OffTime.Hour;
            offTime.Minute = source.OffTime.Minute;
            return dest;
        }

        /// <summary>
        /// Uses the same fill-or-create pattern as ConvertLunchTime; the password and its enable
        /// flag are copied unchanged.
        /// </summary>
        public static COverTime ConvertOverTime(DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime source, ref COverTime dest)
        {
            if (dest == null)
                dest = new COverTime();
            COverTime coverTime = dest;
            coverTime.IsEnable = source.IsEnable;
            coverTime.Password = source.Password;
            coverTime.IsPasswordEnable = source.IsPasswordEnable;
            return dest;
        }
    }
}
