/*
 * Converts a V322 weekly timer into V722 form: the enable switch, the per-day settings list, the
 * lunch time and overtime sections, and two print permissions. ConvertItem drives the work. It
 * replaces the settings list with a newly built one and fills lunch time and overtime through
 * their own converters, which create the destination part when dest holds none.
 */
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V322toV722.Admin
{
    public class CWeeklyTimer
    {
        /// <summary>
        /// Create Item
        /// </summary>
        /// <param name="source">Source</param>
        /// <param name="dest">Destination</param>
        /// <returns></returns>
        public static DataObjectV722.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DataObjectV722.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // A null dest is created here and returned through ref; otherwise dest is updated in
            // place.
            if (dest == null)
            {
                dest = new DataObjectV722.Device.AdminSetting.Permanent.CWeeklyTimer();
            }

            var dest1 = dest;
            dest1.IsEnable = source.IsEnable;

            // Either branch replaces the list on dest, so settings already held by a reused dest
            // are dropped; an empty source gives a new empty collection.
            if (source.WeeklyTimerSettingList.Count == 0)
            {
                dest1.WeeklyTimerSettingList = new DataObjectV722.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();
            }
            else
            {
                dest1.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
            }

            { var refLunchTime = dest1.LunchTime; dest1.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); dest1.LunchTime = refLunchTime; }
            { var refOverTime = dest1.OverTime; dest1.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); dest1.OverTime = refOverTime; }
            // The current LunchTime and OverTime are passed by reference above, so a null part is
            // created by its converter and stored back, while an existing part is overwritten in
            // place. Permission is read from dest and must already exist; only FaxPrint and
            // PcPrint are copied.
            var obj = dest1.Permission;
            obj.FaxPrint = source.Permission.FaxPrint;
            obj.PcPrint = source.Permission.PcPrint;

            return dest;
        }

        /// <summary>
        /// Create Item List
        /// </summary>
        /// <param name="source">Source</param>
        /// <returns>Destination</returns>
        public static DataObjectV722.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            var iNode = 0;
            var dest = new DataObjectV722.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();

            // One new V722 setting is built for each source entry, keeping source order; an empty
            // source gives a bound of -1, so the loop does not run.
            for (int p1 = (source.Count - 1); iNode <= p1; iNode++)
            {
                var newItem = new DataObjectV722.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                {
                    IsEnable = source[iNode].IsEnable,
                    Week = source[iNode].Week
                };

                // OnTime and OffTime are taken from the new setting, not created, so the new
                // object must come with them. Each one gets enable, GMT direction, hour and minute
                // copied unchanged.
                var newItem_onTime = newItem.OnTime;
                newItem_onTime.Enable = source[iNode].OnTime.Enable;
                newItem_onTime.GmtDirection = source[iNode].OnTime.GmtDirection;
                newItem_onTime.Hour = source[iNode].OnTime.Hour;
                newItem_onTime.Minute = source[iNode].OnTime.Minute;

                var newItem_offTime = newItem.OffTime;
                newItem_offTime.Enable = source[iNode].OffTime.Enable;
                newItem_offTime.GmtDirection = source[iNode].OffTime.GmtDirection;
                newItem_offTime.Hour = source[iNode].OffTime.Hour;
                newItem_offTime.Minute = source[iNode].OffTime.Minute;

                dest.Add(newItem);
            }

            return dest;
        }

        /// <summary>
        /// Create Item List
        /// </summary>
        /// <param name="source">Source</param>
        /// <param name="dest">Destination</param>
        /// <returns></returns>
        public static DataObjectV722.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DataObjectV722.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // Follows the same pattern as ConvertItem: create on null, otherwise overwrite in
            // place, and return the object dest refers to.
            if (dest == null)
            {
                dest = new DataObjectV722.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            }

            var dest1 = dest;

            dest1.IsEnable = source.IsEnable;
            // OnTime and OffTime of dest must already exist; their four fields are copied without
            // any range check on hour or minute.
            var obj_onTime = dest1.OnTime;
            obj_onTime.Enable = source.OnTime.Enable;
            obj_onTime.GmtDirection = source.OnTime.GmtDirection;
            obj_onTime.Hour = source.OnTime.Hour;
            obj_onTime.Minute = source.OnTime.Minute;

            var obj_offTime = dest1.OffTime;
            obj_offTime.Enable = source.OffTime.Enable;
            obj_offTime.GmtDirection = source.OffTime.GmtDirection;
            obj_offTime.Hour = source.OffTime.Hour;
            obj_offTime.Minute = source.OffTime.Minute;

            return dest;
        }

        /// <summary>
        /// Create Item List
        /// </summary>
        /// <param name="source">Source</param>
        /// <param name="dest">Destination</param>
        /// <returns></returns>
        public static DataObjectV722.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DataObjectV722.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV722.Device.AdminSetting.Permanent.Parameter.COverTime();
            }

            var dest1 = dest;

            // Only the enable switch, the password and the password switch are copied, and the
            // password is carried over as it is.
            dest1.IsEnable = source.IsEnable;
            dest1.Password = source.Password;
            dest1.IsPasswordEnable = source.IsPasswordEnable;

            return dest;
        }
    }
}
