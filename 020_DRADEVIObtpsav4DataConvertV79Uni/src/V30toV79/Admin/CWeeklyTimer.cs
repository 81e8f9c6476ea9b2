/*
 * Converts a V30 weekly timer into V79 form: the enable flag, the list of per-day on/off settings,
 * the lunch-time and overtime parts, and the print permissions. ConvertItem drives the conversion
 * and builds a new settings list through ConvertList. It fills the lunch-time and overtime objects
 * already on the destination through ConvertLunchTime and ConvertOverTime, which create those
 * objects only when they are missing. Every part is copied value for value with no range checks.
 */
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.Common;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent;
using CWeeklyTimerV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer;
using CWeeklyTimerV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer;
using CWeeklyTimerSettingV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting;
using CWeeklyTimerSettingV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting;
using CWeeklyTimerSettingCollectionV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection;
using CWeeklyTimerSettingCollectionV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection;
using CLunchTimeV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime;
using CLunchTimeV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.CLunchTime;
using COverTimeV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime;
using COverTimeV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.COverTime;
using CPermissionV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.CPermission;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.Admin
{
    /// <summary>
    /// WeeklyTimer
    /// </summary>
    public class CWeeklyTimer
    {
        /// <summary>
        /// アイテム変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static CWeeklyTimerV79 ConvertItem(CWeeklyTimerV30 source, ref CWeeklyTimerV79 dest)
        {
            // A null dest is replaced with a new object, which is returned and written back
            // through ref; a given dest is updated in place.
            if (dest == null)
            {
                dest = new CWeeklyTimerV79();
            }
            CWeeklyTimerV79 tmpDest = dest;

            tmpDest.IsEnable = source.IsEnable;

            //リスト変換 ※ Nullチェック不要
            if (source.WeeklyTimerSettingList.Count == 0)
            {
                // An empty source list yields a new empty collection, and a non-empty one is
                // converted by ConvertList, which also returns a new collection. Either way, any
                // list already on dest is discarded rather than merged.
                tmpDest.WeeklyTimerSettingList = new CWeeklyTimerSettingCollectionV79();
            }
            else
            {
                tmpDest.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
            }
            
            { var refLunchTime = tmpDest.LunchTime; tmpDest.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); tmpDest.LunchTime = refLunchTime; }

            { var refOverTime = tmpDest.OverTime; tmpDest.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); tmpDest.OverTime = refOverTime; }

            // Permission is written into the object already on dest, so it must exist beforehand;
            // only the fax-print and PC-print values are copied.
            CPermissionV79 tmpDestPermission = tmpDest.Permission;
            tmpDestPermission.FaxPrint =
                source.Permission.FaxPrint;
            tmpDestPermission.PcPrint =
                source.Permission.PcPrint;

            return dest;

        }

        /// <summary>
        /// WEEL-Tのリスト変換
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static CWeeklyTimerSettingCollectionV79 ConvertList(CWeeklyTimerSettingCollectionV30 sourceList)
        {
            // Each setting becomes a new V79 item, added in source order. For example, a source
            // list of seven entries gives seven items at the same positions.
            CWeeklyTimerSettingCollectionV79 destList = new CWeeklyTimerSettingCollectionV79();
            foreach (CWeeklyTimerSettingV30 item in sourceList)
            {
                CWeeklyTimerSettingV79 tmpDest = new CWeeklyTimerSettingV79();
                tmpDest.IsEnable = item.IsEnable;
                tmpDest.Week = item.Week;
                // The on time's enable flag, GMT direction, hour and minute are written into the
                // OnTime object of the new item. That object is not created here, so it must
                // already exist on the item.
                CWeeklyTimerSettingV79 tmpDestOnTime = tmpDest;
                tmpDestOnTime.OnTime.Enable =
                    item.OnTime.Enable;
                tmpDestOnTime.OnTime.GmtDirection =
                    item.OnTime.GmtDirection;
                tmpDestOnTime.OnTime.Hour =
                    item.OnTime.Hour;
                tmpDestOnTime.OnTime.Minute =
                    item.OnTime.Minute;

                // The off time copies the same four values as the on time.
                CWeeklyTimerSettingV79 tmpDestOffTime = tmpDest;
                tmpDestOffTime.OffTime.Enable =
                    item.OffTime.Enable;
                tmpDestOffTime.OffTime.GmtDirection =
                    item.OffTime.GmtDirection;
                tmpDestOffTime.OffTime.Hour =
                    item.OffTime.Hour;
                tmpDestOffTime.OffTime.Minute =
                    item.OffTime.Minute;
                destList.Add(tmpDest);
            }
            return destList;
        }

        /// <summary>
        /// Lunch変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static CLunchTimeV79 ConvertLunchTime(CLunchTimeV30 source, ref CLunchTimeV79 dest)
        {
            // The lunch-time object is created only when dest is null; otherwise it is filled in
            // place, which is how ConvertItem updates the object it passes in.
            if (dest == null)
            {
                dest = new CLunchTimeV79();
            }
            CLunchTimeV79 tmpDest = dest;

            tmpDest.IsEnable = source.IsEnable;
            CLunchTimeV79 tmpDestOnTime = tmpDest;
            // As in ConvertList, OnTime and OffTime must already exist on the object; each
            // receives its enable flag, GMT direction, hour and minute.
            tmpDestOnTime.OnTime.Enable =
                source.OnTime.Enable;
            tmpDestOnTime.OnTime.GmtDirection =
                source.OnTime.GmtDirection;
            tmpDestOnTime.OnTime.Hour =
                 source.OnTime.Hour;
            tmpDestOnTime.OnTime.Minute =
                source.OnTime.Minute;

            CLunchTimeV79 tmpDestOffTime = tmpDest;
            tmpDestOffTime.OffTime.Enable =
                source.OffTime.Enable;
            tmpDestOffTime.OffTime.GmtDirection =
                source.OffTime.GmtDirection;
            tmpDestOffTime.OffTime.Hour =
                source.OffTime.Hour;
            tmpDestOffTime.OffTime.Minute =
                source.OffTime.Minute;
            return dest;
        }
        /// <summary>
        /// LOver変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static COverTimeV79 ConvertOverTime(COverTimeV30 source, ref COverTimeV79 dest)
        {
            // Null handling is the same as in ConvertLunchTime; only the enable flag, the password
            // and the password-enable flag are copied.
            if (dest == null)
            {
                dest = new COverTimeV79();
            }
            COverTimeV79 tmpDest = dest;

            tmpDest.IsEnable = source.IsEnable;
            tmpDest.Password = source.Password;
            tmpDest.IsPasswordEnable = source.IsPasswordEnable;
            return dest;
        }
    }
}
