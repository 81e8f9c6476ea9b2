/*
 * Copies weekly timer settings from the V40 data object into the V716 one. ConvertItem sets the
 * enable flag and replaces the timer's setting list with one built by ConvertList. It passes the
 * existing lunch-time and overtime objects to ConvertLunchTime and ConvertOverTime to be filled,
 * or created when null and written back. Last it copies the two print permissions. The setting
 * list is rebuilt, while the other parts are filled in place.
 */
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V40toV716.Admin
{
    public class CWeeklyTimer
    {
        public static DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer();
            }

            DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer oWeeklyTimer = dest;
            oWeeklyTimer.IsEnable = source.IsEnable;
            // Both branches assign a new collection, so any settings already in dest are discarded
            // rather than merged.
            if (source.WeeklyTimerSettingList.Count == 0)
            {
                oWeeklyTimer.WeeklyTimerSettingList = new CWeeklyTimerSettingCollection();
            }
            else
            {
                oWeeklyTimer.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
            }
            { var refLunchTime = oWeeklyTimer.LunchTime; oWeeklyTimer.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); oWeeklyTimer.LunchTime = refLunchTime; }
            { var refOverTime = oWeeklyTimer.OverTime; oWeeklyTimer.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); oWeeklyTimer.OverTime = refOverTime; }
            // Permission is written into without a null check, so dest must already hold a
            // Permission object.
            oWeeklyTimer.Permission.FaxPrint = source.Permission.FaxPrint;
            oWeeklyTimer.Permission.PcPrint = source.Permission.PcPrint;

            return dest;
        }

        /// <summary>
        /// Builds a new collection with one new setting per source entry, in source order. OnTime
        /// and OffTime are written into without being created, so a new CWeeklyTimerSetting must
        /// already hold both.
        /// </summary>
        public static CWeeklyTimerSettingCollection ConvertList(DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            int no = 0;
            CWeeklyTimerSettingCollection oList = new CWeeklyTimerSettingCollection();

            for (no = 0; no <= source.Count - 1; no++)
            {
                CWeeklyTimerSetting oWeeklyTimerSetting  = new CWeeklyTimerSetting();;
                oWeeklyTimerSetting.IsEnable = source[no].IsEnable;
                oWeeklyTimerSetting.Week = source[no].Week;
                //開始時間
                oWeeklyTimerSetting.OnTime.Enable = source[no].OnTime.Enable;
                oWeeklyTimerSetting.OnTime.GmtDirection = source[no].OnTime.GmtDirection;
                oWeeklyTimerSetting.OnTime.Hour = source[no].OnTime.Hour;
                oWeeklyTimerSetting.OnTime.Minute = source[no].OnTime.Minute;
                //終了時間
                oWeeklyTimerSetting.OffTime.Enable = source[no].OffTime.Enable;
                oWeeklyTimerSetting.OffTime.GmtDirection = source[no].OffTime.GmtDirection;
                oWeeklyTimerSetting.OffTime.Hour = source[no].OffTime.Hour;
                oWeeklyTimerSetting.OffTime.Minute = source[no].OffTime.Minute;
                oList.Add(oWeeklyTimerSetting);
            }
            return oList;
        }

        /// <summary>
        /// Fills dest, or a new CLunchTime when dest is null, with the enable flag and the GMT
        /// direction, hour and minute of both times. ConvertItem reads the timer's LunchTime into a
        /// local, passes it by ref and assigns it back, so a created object ends up on the timer.
        /// </summary>
        public static CLunchTime ConvertLunchTime(DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref CLunchTime dest)
        {
            if (dest == null)
            {
                dest = new CLunchTime();
            }

            CLunchTime oLunchTime = dest;
            oLunchTime.IsEnable = source.IsEnable;
            oLunchTime.OnTime.Enable = source.OnTime.Enable;
            oLunchTime.OnTime.GmtDirection = source.OnTime.GmtDirection;
            oLunchTime.OnTime.Hour = source.OnTime.Hour;
            oLunchTime.OnTime.Minute = source.OnTime.Minute;
            oLunchTime.OffTime.Enable = source.OffTime.Enable;
            oLunchTime.OffTime.GmtDirection = source.OffTime.GmtDirection;
            oLunchTime.OffTime.Hour = source.OffTime.Hour;
            oLunchTime.OffTime.Minute = source.OffTime.Minute;
            return dest;

        }

        /// <summary>
        /// Same null handling as ConvertLunchTime; copies the enable flag, the password and the
        /// password's enable flag.
        /// </summary>
        public static COverTime ConvertOverTime(DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime source, ref COverTime dest)
        {
            if (dest == null)
            {
                dest = new COverTime();
            }

            COverTime oOverTime = dest;
            oOverTime.IsEnable = source.IsEnable;
            oOverTime.Password = source.Password;
            oOverTime.IsPasswordEnable = source.IsPasswordEnable;
            return dest;
        }
    }
}
