/*
 * Converts weekly timer settings from V31 to V716: the enable flag, the list of per-day on/off
 * settings, the lunch break, overtime and the print permissions. ConvertItem creates the
 * destination when it is null and passes the lunch break and overtime to ConvertLunchTime and
 * ConvertOverTime. Each of those fills its ref destination, creating one when it is null, and
 * returns that same object. Every time value is copied field by field (Enable, GmtDirection, Hour,
 * Minute) into the time objects the destination already holds. Unlike the address ranges in IP
 * filtering, the settings list is replaced by a new collection and not appended to.
 */
using DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V31toV716.Admin
{
    public class CWeeklyTimer
    {
        /// <summary>
        /// 週間タイマーに流し込む
        /// </summary>
        /// <param name="source">元オブジェクト</param>
        /// <param name="dest">先オブジェクト</param>
        /// <returns>変換したオブジェクト</returns>
        /// <remarks></remarks>
        public static DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            if (dest is null)
            {
                dest = new DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer();
            }
            // 週間タイマー
            DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer oWeeklyTimer = dest;
            // The source and all of its parts (list, LunchTime, OverTime, Permission) are read
            // without null checks.
            oWeeklyTimer.IsEnable = source.IsEnable;
            // 週間タイマー設定リスト
            if (source.WeeklyTimerSettingList.Count == 0)
            {
                // An empty source gets a new empty collection. ConvertList would also return an
                // empty one for a count of 0, so both branches give the same result.
                oWeeklyTimer.WeeklyTimerSettingList = new DataObjectV716.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();
            }
            else
            {
                // Any list the destination held before is dropped, not merged.
                oWeeklyTimer.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
            }
            // お昼休み
            { var refLunchTime = oWeeklyTimer.LunchTime; oWeeklyTimer.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); oWeeklyTimer.LunchTime = refLunchTime; }
            // 時間延長
            { var refOverTime = oWeeklyTimer.OverTime; oWeeklyTimer.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); oWeeklyTimer.OverTime = refOverTime; }

            // 印刷許可
            DataObjectV716.Device.AdminSetting.Permanent.Parameter.CPermission oPermission = oWeeklyTimer.Permission;
            // Permission is updated in place. Only the fax and PC print flags are carried over.
            oPermission.FaxPrint = source.Permission.FaxPrint;
            oPermission.PcPrint = source.Permission.PcPrint;

            return dest;
        }

        /// <summary>
        /// リストレベルのコンバート処理
        /// </summary>
        /// <param name="sourceList">元リスト</param>
        /// <returns>変換したオブジェクトのリスト</returns>
        /// <remarks></remarks>
        public static DataObjectV716.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
        {
            // カウンタ
            int intCounter = 0;
            // Each call builds a fresh collection, so the result never shares items with any
            // earlier destination list.
            DataObjectV716.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection itemList = new DataObjectV716.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();

            // Runs from index 0 to Count - 1, so a source with zero items yields an empty
            // collection.
            for (intCounter = 0; intCounter <= sourceList.Count - 1; intCounter++)
            {
                // A new setting per source entry. Its on and off times are filled through the time
                // objects it holds.
                DataObjectV716.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting oItem = new DataObjectV716.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting();
                // 無効
                oItem.IsEnable = sourceList[intCounter].IsEnable;
                // 日付
                oItem.Week = sourceList[intCounter].Week;

                // ON時刻
                DataObjectV716.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting oWeeklyTimerSetting = oItem;
                // Writes into the OnTime instance the new item already holds instead of assigning
                // a new one.
                DataObjectV716.Device.Common.CCommonTimeAccessValue oOnTime = oWeeklyTimerSetting.OnTime;
                oOnTime.Enable = sourceList[intCounter].OnTime.Enable;
                oOnTime.GmtDirection = sourceList[intCounter].OnTime.GmtDirection;
                oOnTime.Hour = sourceList[intCounter].OnTime.Hour;
                oOnTime.Minute = sourceList[intCounter].OnTime.Minute;
                // OFF時刻
                DataObjectV716.Device.Common.CCommonTimeAccessValue oOffTime = oWeeklyTimerSetting.OffTime;
                // OffTime is copied the same four fields as OnTime.
                oOffTime.Enable = sourceList[intCounter].OffTime.Enable;
                oOffTime.GmtDirection = sourceList[intCounter].OffTime.GmtDirection;
                oOffTime.Hour = sourceList[intCounter].OffTime.Hour;
                oOffTime.Minute = sourceList[intCounter].OffTime.Minute;

                // Items keep the source order, so index n of the result comes from index n of the
                // source.
                itemList.Add(oItem);
            }
            return itemList;
        }

        /// <summary>
        /// お昼休みへの流し込み
        /// </summary>
        /// <param name="source">元オブジェクト</param>
        /// <param name="dest">先オブジェクト</param>
        /// <returns>変換したオブジェクト</returns>
        /// <remarks></remarks>
        public static DataObjectV716.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DataObjectV716.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // A null dest is replaced by a new object, which the caller sees through ref and
            // through the return value.
            if (dest is null)
            {
                dest = new DataObjectV716.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            }

            // お昼休み
            DataObjectV716.Device.AdminSetting.Permanent.Parameter.CLunchTime oLunchTime = dest;
            // OnTime and OffTime below are updated in place on the destination's own time objects.
            oLunchTime.IsEnable = source.IsEnable;
            // ON時刻
            DataObjectV716.Device.Common.CCommonTimeAccessValue oOnTime = oLunchTime.OnTime;
            oOnTime.Enable = source.OnTime.Enable;
            oOnTime.GmtDirection = source.OnTime.GmtDirection;
            oOnTime.Hour = source.OnTime.Hour;
            oOnTime.Minute = source.OnTime.Minute;
            // OFF時刻
            DataObjectV716.Device.Common.CCommonTimeAccessValue oOffTime = oLunchTime.OffTime;
            oOffTime.Enable = source.OffTime.Enable;
            oOffTime.GmtDirection = source.OffTime.GmtDirection;
            oOffTime.Hour = source.OffTime.Hour;
            oOffTime.Minute = source.OffTime.Minute;

            return dest;
        }

        /// <summary>
        /// 時間延長への流し込み
        /// </summary>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV716.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DataObjectV716.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            // A null dest is replaced by a new object. Otherwise the given one is updated in
            // place.
            if (dest is null)
            {
                dest = new DataObjectV716.Device.AdminSetting.Permanent.Parameter.COverTime();
            }

            DataObjectV716.Device.AdminSetting.Permanent.Parameter.COverTime oOverTime = dest;
            oOverTime.IsEnable = source.IsEnable;
            // The password is copied as is, together with its enable flag.
            oOverTime.Password = source.Password;
            oOverTime.IsPasswordEnable = source.IsPasswordEnable;

            return dest;
        }
    }
}
