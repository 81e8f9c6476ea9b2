/*
 * Copies weekly timer settings from V31 into V727. ConvertItem creates the destination when it is
 * null, copies the enable flag and replaces the weekly setting list with a new collection. It then
 * updates LunchTime and OverTime through their ref helpers and copies the two Permission flags.
 * Unlike the lunch, overtime and permission parts, which are updated in place, the weekly list is
 * rebuilt, so entries in a reused destination are discarded. Each helper copies fields one by one;
 * it never assigns whole source objects.
 */
using DataObjectV3_V31 = DRADEVIO.bt.psa.v3.DataObjectV31;
using DataObjectV4_V727 = DRADEVIO.bt.psa.v4.DataObjectV727;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V31toV727.Admin
{
    public class CWeeklyTimer
    {
        public static DataObjectV4_V727.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DataObjectV3_V31.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DataObjectV4_V727.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV4_V727.Device.AdminSetting.Permanent.CWeeklyTimer();
            }
            DataObjectV4_V727.Device.AdminSetting.Permanent.CWeeklyTimer rDest = dest;

            rDest.IsEnable = source.IsEnable;

            // Both branches assign a new collection; an empty source simply yields an empty one
            // instead of going through ConvertList.
            if (source.WeeklyTimerSettingList.Count == 0)
            {
                rDest.WeeklyTimerSettingList = new DataObjectV4_V727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();
            }
            else
            {
                rDest.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
            }
            { var refLunchTime = rDest.LunchTime; rDest.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); rDest.LunchTime = refLunchTime; }
            { var refOverTime = rDest.OverTime; rDest.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); rDest.OverTime = refOverTime; }
            {
                // Permission is taken from the destination and updated in place; only FaxPrint and
                // PcPrint are carried over.
                DataObjectV4_V727.Device.AdminSetting.Permanent.Parameter.CPermission objDest = rDest.Permission;
                objDest.FaxPrint = source.Permission.FaxPrint;
                objDest.PcPrint = source.Permission.PcPrint;
            }
            return dest;
        }

        /// <summary>
        /// Builds a new collection with one new setting per source entry, in source order. For
        /// example, three source entries give three new settings at indexes 0 to 2.
        /// </summary>
        public static DataObjectV4_V727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DataObjectV3_V31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
        {
            int i = 0;
            DataObjectV4_V727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection destList = new DataObjectV4_V727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();

            for (i = 0; i <= sourceList.Count - 1; i++)
            {
                var dest = new DataObjectV4_V727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting();
                dest.IsEnable = sourceList[i].IsEnable;
                dest.Week = sourceList[i].Week;
                // OnTime and OffTime are not replaced; their Enable, GmtDirection, Hour and Minute
                // are written into the objects the new setting already holds.
                var destOnTime = dest.OnTime;
                destOnTime.Enable = sourceList[i].OnTime.Enable;
                destOnTime.GmtDirection = sourceList[i].OnTime.GmtDirection;
                destOnTime.Hour = sourceList[i].OnTime.Hour;
                destOnTime.Minute = sourceList[i].OnTime.Minute;
                var destOffTime = dest.OffTime;
                destOffTime.Enable = sourceList[i].OffTime.Enable;
                destOffTime.GmtDirection = sourceList[i].OffTime.GmtDirection;
                destOffTime.Hour = sourceList[i].OffTime.Hour;
                destOffTime.Minute = sourceList[i].OffTime.Minute;
                // The setting is added only after both times are filled, so the list never holds a
                // half-copied entry.
                destList.Add(dest);
            }

            return destList;
        }

        /// <summary>
        /// Reuses the passed lunch-time object, or creates one when it is null, and returns that
        /// same instance. The caller's assignment of the return value and of the ref variable
        /// therefore store the same object.
        /// </summary>
        public static DataObjectV4_V727.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DataObjectV3_V31.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DataObjectV4_V727.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV4_V727.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            }
            var rDest = dest;

            rDest.IsEnable = source.IsEnable;
            // The on and off times are updated through the destination's existing sub-objects,
            // field by field.
            var destOnTime = rDest.OnTime;
            destOnTime.Enable = source.OnTime.Enable;
            destOnTime.GmtDirection = source.OnTime.GmtDirection;
            destOnTime.Hour = source.OnTime.Hour;
            destOnTime.Minute = source.OnTime.Minute;
            var destOffTime = rDest.OffTime;
            destOffTime.Enable = source.OffTime.Enable;
            destOffTime.GmtDirection = source.OffTime.GmtDirection;
            destOffTime.Hour = source.OffTime.Hour;
            destOffTime.Minute = source.OffTime.Minute;
            return dest;
        }

        /// <summary>
        /// Copies the enable flag, the password and the password-enable flag unchanged. Like
        /// ConvertLunchTime, it returns the same instance it stores in dest.
        /// </summary>
        public static DataObjectV4_V727.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DataObjectV3_V31.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DataObjectV4_V727.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV4_V727.Device.AdminSetting.Permanent.Parameter.COverTime();
            }
            var rDest = dest;

            rDest.IsEnable = source.IsEnable;
            rDest.Password = source.Password;
            rDest.IsPasswordEnable = source.IsPasswordEnable;
            return dest;
        }
    }
}
