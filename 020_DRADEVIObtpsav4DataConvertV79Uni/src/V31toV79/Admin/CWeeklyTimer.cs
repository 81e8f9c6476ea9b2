/*
 * Converts a V31 weekly timer setting into a V79 one. ConvertItem creates the destination when it
 * is null, copies the enable flag, replaces the per-day setting list with one built by
 * ConvertList, then fills lunch time and overtime through their own converters and copies the fax
 * and PC print permissions. ConvertLunchTime and ConvertOverTime take the destination's existing
 * sub-object by ref, fill it in place, and create it only when it is null; the result is then
 * assigned back to the parent. Permission and the on/off time objects are read from their owners
 * and never created here, so they must already exist.
 */
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V31toV79.Admin
{
    /// <summary>
    /// 週間タイマー設定出力コンバーター
    /// </summary>
    public class CWeeklyTimer
    {
        #region 週間タイマー設定
        #region 週間タイマー設定出力コンバーター
        /// <summary>
        /// 週間タイマー設定出力コンバーター
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="dest">変換先データ</param>
        /// <returns>変換後データ</returns>
        public static DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {

            if (dest == null)
            {
                dest = new DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer();
            }
            // Alias of dest; everything written through it is visible to the caller through both
            // the ref parameter and the return value.
            DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer cWaaklyTimer = dest;

            cWaaklyTimer.IsEnable = source.IsEnable;

            // Both branches give the destination a new collection, so entries held by a reused
            // destination are dropped; an empty source ends up as an empty list.
            if (source.WeeklyTimerSettingList.Count == 0)
            {
                cWaaklyTimer.WeeklyTimerSettingList = new CWeeklyTimerSettingCollection();
            }
            else
            {
                cWaaklyTimer.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
            }
            { var refLunchTime = cWaaklyTimer.LunchTime; cWaaklyTimer.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); cWaaklyTimer.LunchTime = refLunchTime; }
            { var refOverTime = cWaaklyTimer.OverTime; cWaaklyTimer.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); cWaaklyTimer.OverTime = refOverTime; }

            // Only the two print permission flags are copied; Permission itself must already exist
            // on the destination.
            CPermission permission = cWaaklyTimer.Permission;
            permission.FaxPrint = source.Permission.FaxPrint;
            permission.PcPrint = source.Permission.PcPrint;

            return dest;
        }
        #endregion

        #region リストの変換

        #region 週間タイマーコントローラ設定リストの変換
        /// <summary>
        /// 週間タイマーコントローラ設定リストの変換
        /// </summary>
        /// <param name="sourceList">変換元データ</param>
        /// <returns>変換後データ</returns>
        public static CWeeklyTimerSettingCollection ConvertList(v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
        {
            // A fresh collection is built on each call, with one new setting per source entry, in
            // source order.
            var wk_Item = new CWeeklyTimerSettingCollection();

            for (int i = 0; i <= sourceList.Count - 1; i++)
            {
                // Each entry gets its own new setting, so converted entries never share on/off
                // time objects with each other or with the source.
                var setting = new CWeeklyTimerSetting();
                setting.IsEnable = sourceList[i].IsEnable;
                setting.Week = sourceList[i].Week;
                var cWeeklyTimerSettingItem = setting;

                // OnTime and OffTime come from the new setting rather than being created, so its
                // constructor must supply them; enable, GMT direction, hour and minute are copied
                // unchanged.
                CCommonTimeAccessValue onTime = cWeeklyTimerSettingItem.OnTime;
                onTime.Enable = sourceList[i].OnTime.Enable;
                onTime.GmtDirection = sourceList[i].OnTime.GmtDirection;
                onTime.Hour = sourceList[i].OnTime.Hour;
                onTime.Minute = sourceList[i].OnTime.Minute;

                CCommonTimeAccessValue offTime = cWeeklyTimerSettingItem.OffTime;
                offTime.Enable = sourceList[i].OffTime.Enable;
                offTime.GmtDirection = sourceList[i].OffTime.GmtDirection;
                offTime.Hour = sourceList[i].OffTime.Hour;
                offTime.Minute = sourceList[i].OffTime.Minute;

                wk_Item.Add(setting);

            }

            return wk_Item;
        }
        #endregion

        #region 昼休時設定リストの変換
        /// <summary>
        /// 昼休時設定リストの変換
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="dest">変換先データ</param>
        /// <returns>変換後データ</returns>
        public static CLunchTime ConvertLunchTime(v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref CLunchTime dest)
        {
            // A null destination gets a new lunch time object; an existing one is overwritten
            // field by field, so its object identity is kept.
            if (dest == null)
            {
                dest = new CLunchTime();
            }
            CLunchTime cLunchTime = dest;

            //昼休タイマー設定
            cLunchTime.IsEnable = source.IsEnable;

            // Start and end times are copied field by field into the destination's existing time
            // objects rather than replacing them.
            CCommonTimeAccessValue onTime = cLunchTime.OnTime;
            onTime.Enable = source.OnTime.Enable;
            onTime.GmtDirection = source.OnTime.GmtDirection;
            onTime.Hour = source.OnTime.Hour;
            onTime.Minute = source.OnTime.Minute;

            CCommonTimeAccessValue offTime = cLunchTime.OffTime;
            offTime.Enable = source.OffTime.Enable;
            offTime.GmtDirection = source.OffTime.GmtDirection;
            offTime.Hour = source.OffTime.Hour;
            offTime.Minute = source.OffTime.Minute;

            return dest;
        }
        #endregion

        #region 超過勤務用タイマー設定リストの変換
        /// <summary>
        /// 超過勤務用タイマー設定リストの変換
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="dest">変換先データ</param>
        /// <returns>変換後データ</returns>
        public static COverTime ConvertOverTime(v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime source, ref COverTime dest)
        {
            // Same create-or-reuse rule as ConvertLunchTime; only the enable flag and the password
            // with its enable flag are carried over.
            if (dest == null)
            {
                dest = new COverTime();
            }
            COverTime cOverTime = dest;

            //超過勤務タイマー設定
            cOverTime.IsEnable = source.IsEnable;
            cOverTime.Password = source.Password;
            cOverTime.IsPasswordEnable = source.IsPasswordEnable;

            return dest;
        }
        #endregion
        #endregion リストの変換
        #endregion 週間タイマー設定
    }
}
