/*
 * Copies a v32 weekly timer into the v711 form. ConvertItem fills a given or new destination with
 * the enable flag, a freshly built list of per-day settings from ConvertList, the lunch time and
 * overtime parts, and the fax and PC print permissions. ConvertLunchTime and ConvertOverTime fill
 * the lunch time and overtime parts, creating them when missing. Apart from the per-day list,
 * which is replaced by a new collection, nested parts are written field by field into objects the
 * destination already holds.
 */
using v32 = DRADEVIO.bt.psa.v3.DataObjectV32;
using v711 = DRADEVIO.bt.psa.v4.DataObjectV711;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V32toV711.Admin
{
    public class CWeeklyTimer
    {
        /// <summary>
        /// 1件のコンバート
        /// </summary>
        /// <param name="source">元</param>
        /// <param name="dest">先</param>
        /// <returns>先</returns>
        public static v711.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(v32.Device.AdminSetting.Permanent.CWeeklyTimer source, ref v711.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            if (dest == null)
            {
                dest = new v711.Device.AdminSetting.Permanent.CWeeklyTimer();
            }

            dest.IsEnable = source.IsEnable;
            // Both branches put a new collection in place, so any per-day entries the destination
            // had are dropped; an empty source gives an empty list.
            if (source.WeeklyTimerSettingList.Count == 0)
            {
                dest.WeeklyTimerSettingList = new v711.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();
            }
            else
            {
                dest.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
            }
            { var refLunchTime = dest.LunchTime; dest.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); dest.LunchTime = refLunchTime; }
            { var refOverTime = dest.OverTime; dest.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); dest.OverTime = refOverTime; }

            // The two permission flags are written onto the destination's existing permission
            // object rather than a new one.
            v711.Device.AdminSetting.Permanent.Parameter.CPermission oriPermission = dest.Permission;
            oriPermission.FaxPrint = source.Permission.FaxPrint;
            oriPermission.PcPrint = source.Permission.PcPrint;
            return dest;
        }
        /// <summary>
        /// リストのコンバート
        /// </summary>
        /// <param name="source">元リスト</param>
        /// <returns>先リスト</returns>
        public static v711.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(v32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            int loop = 0;
            v711.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection destList = new v711.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();
            // Each source entry becomes a new setting in the same order. Its on and off times are
            // copied field by field (enable, GMT direction, hour, minute) into the time objects
            // the new setting already holds.
            for (loop = 0; loop <= source.Count - 1; loop++)
            {
                v711.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting addItem = new v711.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting();
                addItem.IsEnable = source[loop].IsEnable;
                addItem.Week = source[loop].Week;

                v711.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting oriWeeklyTimerSetting = addItem;
                v711.Device.Common.CCommonTimeAccessValue oriOnTime = oriWeeklyTimerSetting.OnTime;
                oriOnTime.Enable = source[loop].OnTime.Enable;
                oriOnTime.GmtDirection = source[loop].OnTime.GmtDirection;
                oriOnTime.Hour = source[loop].OnTime.Hour;
                oriOnTime.Minute = source[loop].OnTime.Minute;

                v711.Device.Common.CCommonTimeAccessValue oriOffTime = oriWeeklyTimerSetting.OffTime;
                oriOffTime.Enable = source[loop].OffTime.Enable;
                oriOffTime.GmtDirection = source[loop].OffTime.GmtDirection;
                oriOffTime.Hour = source[loop].OffTime.Hour;
                oriOffTime.Minute = source[loop].OffTime.Minute;

                destList.Add(addItem);
            }

            return destList;
        }
        /// <summary>
        /// 1件のコンバート
        /// </summary>
        /// <param name="source">元</param>
        /// <param name="dest">先</param>
        /// <returns>先</returns>
        public static v711.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(v32.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref v711.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            if (dest == null)
            {
                dest = new v711.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            }

            // newdest and dest refer to the same object, so the writes below show up in the value
            // returned as dest.
            v711.Device.AdminSetting.Permanent.Parameter.CLunchTime newdest = dest;

            newdest.IsEnable = source.IsEnable;

            // 開始時間
            v711.Device.Common.CCommonTimeAccessValue oriOnTime = newdest.OnTime;
            oriOnTime.Enable = source.OnTime.Enable;
            oriOnTime.GmtDirection = source.OnTime.GmtDirection;
            oriOnTime.Hour = source.OnTime.Hour;
            oriOnTime.Minute = source.OnTime.Minute;

            // 終了時間
            v711.Device.Common.CCommonTimeAccessValue oriOffTime = newdest.OffTime;
            oriOffTime.Enable = source.OffTime.Enable;
            oriOffTime.GmtDirection = source.OffTime.GmtDirection;
            oriOffTime.Hour = source.OffTime.Hour;
            oriOffTime.Minute = source.OffTime.Minute;
            return dest;
        }
        /// <summary>
        /// 1件のコンバート
        /// </summary>
        /// <param name="source">元</param>
        /// <param name="dest">先</param>
        /// <returns>先</returns>
        public static v711.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(v32.Device.AdminSetting.Permanent.Parameter.COverTime source, ref v711.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            // Creates the overtime part when none was passed, then copies the enable flag, the
            // password and the password-enable flag onto it.
            if (dest == null)
            {
                dest = new v711.Device.AdminSetting.Permanent.Parameter.COverTime();
            }

            v711.Device.AdminSetting.Permanent.Parameter.COverTime oriOverTime = dest;
            oriOverTime.IsEnable = source.IsEnable;
            oriOverTime.Password = source.Password;
            oriOverTime.IsPasswordEnable = source.IsPasswordEnable;
            return dest;
        }
    }
}
