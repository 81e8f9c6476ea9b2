/*
 * Converts V322 weekly timer settings into V727 form. ConvertItem copies the enable flag and
 * replaces the timer-setting list with one built by ConvertList. It hands the destination's
 * existing lunch-time and overtime objects to their converters, which fill them in place or create
 * them when null, and then copies the permission flags.
 */
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V322toV727.Admin
{
    /// <summary>
    /// Holds only static conversion methods with no shared state.
    /// </summary>
    public class CWeeklyTimer
    {
        /// <summary>
        /// Fills a given or new destination and returns it. Lunch time and overtime go through
        /// local copies because a property cannot be passed by ref; each result is written back so
        /// that a newly created sub-object is kept.
        /// </summary>
        public static DataObjectV727.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DataObjectV727.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV727.Device.AdminSetting.Permanent.CWeeklyTimer();
            }

            DataObjectV727.Device.AdminSetting.Permanent.CWeeklyTimer work = dest;

            work.IsEnable = source.IsEnable;

            {
                // Both branches give a new collection, and an empty source also yields an empty
                // list through ConvertList. In either case the destination's previous list is
                // replaced rather than merged.
                if (source.WeeklyTimerSettingList.Count == 0)
                {
                    work.WeeklyTimerSettingList = new DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();
                }
                else
                {
                    work.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
                }
            }

            { var refLunchTime = work.LunchTime; work.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); work.LunchTime = refLunchTime; }

            { var refOverTime = work.OverTime; work.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); work.OverTime = refOverTime; }

            {
                // Permission is taken from the destination and must already exist there; a null
                // Permission on either side throws NullReferenceException.
                DataObjectV727.Device.AdminSetting.Permanent.Parameter.CPermission workPermission = work.Permission;
                workPermission.FaxPrint = source.Permission.FaxPrint;
                workPermission.PcPrint = source.Permission.PcPrint;
            }

            return dest;
        }

        /// <summary>
        /// Builds a new collection with one new setting per source element, in the same order.
        /// </summary>
        public static DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            int i = 0;

            DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection weeklyTimerSettingList = new DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();

            // The bound Count - 1 with <= is the same as < Count, so a source count of 0 runs no
            // iterations.
            for (i = 0; i <= source.Count - 1; i++)
            {
                // A fresh setting is created for each index, so its OnTime and OffTime objects
                // must come from its constructor.
                DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting weeklyTimerSetting = new DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting();
                weeklyTimerSetting.IsEnable = source[i].IsEnable;
                weeklyTimerSetting.Week = source[i].Week;

                {
                    // workTimerSetting is the same object as weeklyTimerSetting; both names are
                    // used to reach the two time values.
                    DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting workTimerSetting = weeklyTimerSetting;

                    DataObjectV727.Device.Common.CCommonTimeAccessValue workOnTime = weeklyTimerSetting.OnTime;
                    workOnTime.Enable = source[i].OnTime.Enable;
                    workOnTime.GmtDirection = source[i].OnTime.GmtDirection;
                    workOnTime.Hour = source[i].OnTime.Hour;
                    workOnTime.Minute = source[i].OnTime.Minute;

                    DataObjectV727.Device.Common.CCommonTimeAccessValue workOffTime = workTimerSetting.OffTime;
                    workOffTime.Enable = source[i].OffTime.Enable;
                    workOffTime.GmtDirection = source[i].OffTime.GmtDirection;
                    workOffTime.Hour = source[i].OffTime.Hour;
                    workOffTime.Minute = source[i].OffTime.Minute;
                }

                weeklyTimerSettingList.Add(weeklyTimerSetting);
            }

            return weeklyTimerSettingList;
        }

        /// <summary>
        /// Copies the enable flag and both time values into a given or new destination, writing
        /// into the destination's existing OnTime and OffTime objects.
        /// </summary>
        public static DataObjectV727.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DataObjectV727.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV727.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            }

            DataObjectV727.Device.AdminSetting.Permanent.Parameter.CLunchTime work = dest;

            work.IsEnable = source.IsEnable;

            {
                DataObjectV727.Device.Common.CCommonTimeAccessValue workOnTime = work.OnTime;
                workOnTime.Enable = source.OnTime.Enable;
                workOnTime.GmtDirection = source.OnTime.GmtDirection;
                workOnTime.Hour = source.OnTime.Hour;
                workOnTime.Minute = source.OnTime.Minute;

                DataObjectV727.Device.Common.CCommonTimeAccessValue workOffTime = work.OffTime;
                workOffTime.Enable = source.OffTime.Enable;
                workOffTime.GmtDirection = source.OffTime.GmtDirection;
                workOffTime.Hour = source.OffTime.Hour;
                workOffTime.Minute = source.OffTime.Minute;
            }

            return dest;
        }

        /// <summary>
        /// Copies three fields; the password is copied verbatim.
        /// </summary>
        public static DataObjectV727.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DataObjectV727.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV727.Device.AdminSetting.Permanent.Parameter.COverTime();
            }

            DataObjectV727.Device.AdminSetting.Permanent.Parameter.COverTime work = dest;
            work.IsEnable = source.IsEnable;
            work.Password = source.Password;
            work.IsPasswordEnable = source.IsPasswordEnable;

            return dest;
        }
    }
}
