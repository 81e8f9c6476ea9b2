/*
 * Copies the weekly automatic operation settings from the 3.1 object model into the 7.11 one.
 * ConvertItem creates dest when it is null, copies the enable flag and replaces the day list with
 * one built by ConvertList. It then hands the lunch break and overtime parts to ConvertLunchTime
 * and ConvertOverTime, each of which also creates its target when it is null. Time values are
 * copied field by field into the 7.11 common time objects, and the permission flags are written
 * into the sub-object dest already holds.
 */
using BaseV31s = DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent;
using BaseV31b = DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter;

using BaseV71c = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;
using BaseV71s = DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Permanent;
using BaseV71b = DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Permanent.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Admin
{
    /// <summary>
    /// 自動運転設定
    /// </summary>
    public class CWeeklyTimer
    {
        /// <summary>
        /// データの変換
        /// </summary>
        /// <param name="source">元データ</param>
        /// <param name="dest">変換先データ</param>
        /// <returns>変換後データ</returns>
        public static BaseV71s.CWeeklyTimer ConvertItem(BaseV31s.CWeeklyTimer source, ref BaseV71s.CWeeklyTimer dest)
        {
            if (dest == null)
            {
                dest = new BaseV71s.CWeeklyTimer();
            }

            //自動運転設定
            BaseV71s.CWeeklyTimer oWeeklyTimer = dest;

            //自動運転設定を許可
            oWeeklyTimer.IsEnable = source.IsEnable;

            //自動運転設定内容
            if (source.WeeklyTimerSettingList.Count == 0)
            {
                // Either branch replaces the whole day list on dest, so entries already in it are
                // dropped. An empty source gives an empty new collection, which ConvertList would
                // also return.
                oWeeklyTimer.WeeklyTimerSettingList = new BaseV71b.CWeeklyTimerSettingCollection();
            }
            else
            {
                oWeeklyTimer.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
            }

            //スケジュール自動運転設定-昼休み時間
            { var refLunchTime = oWeeklyTimer.LunchTime; oWeeklyTimer.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); oWeeklyTimer.LunchTime = refLunchTime; }

            //残業時の設定
            { var refOverTime = oWeeklyTimer.OverTime; oWeeklyTimer.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); oWeeklyTimer.OverTime = refOverTime; }

            //使用制限
            BaseV71b.CPermission oPermission = oWeeklyTimer.Permission;
            // The permission object is taken from dest and written in place, so it must already
            // exist; only FaxPrint and PcPrint are copied.
            oPermission.FaxPrint = source.Permission.FaxPrint;
            oPermission.PcPrint = source.Permission.PcPrint;


            return dest;
        }

        /// <summary>
        /// 自動運転設定内容のコンバート
        /// </summary>
        /// <param name="sourceList">元の自動運転設定内容</param>
        /// <returns>変換した後の自動運転設定内容</returns>
        public static BaseV71b.CWeeklyTimerSettingCollection ConvertList(BaseV31b.CWeeklyTimerSettingCollection sourceList)
        {
            int i = 0;

            BaseV71b.CWeeklyTimerSettingCollection destList = new BaseV71b.CWeeklyTimerSettingCollection();

            // Each source entry becomes a new CWeeklyTimerSetting in the same order, so a source
            // with 7 entries gives a collection of 7 with matching positions.
            for (i = 0; i <= sourceList.Count - 1; i++)
            {
                BaseV71b.CWeeklyTimerSetting dest = new BaseV71b.CWeeklyTimerSetting();

                dest.IsEnable = sourceList[i].IsEnable;

                dest.Week = sourceList[i].Week;

                //スケジュール自動運転設定-起動時間
                BaseV71b.CWeeklyTimerSetting oDayTmerSet = dest;
                // oDayTmerSet is the same object as dest, so both on and off times land on the new
                // setting. They are written into the time objects it already holds, and Enable,
                // GmtDirection, Hour and Minute are copied as they are, without range checks or
                // time zone adjustment.
                BaseV71c.CCommonTimeAccessValue oOnTime = dest.OnTime;
                oOnTime.Enable = sourceList[i].OnTime.Enable;
                oOnTime.GmtDirection = sourceList[i].OnTime.GmtDirection;
                oOnTime.Hour = sourceList[i].OnTime.Hour;
                oOnTime.Minute = sourceList[i].OnTime.Minute;

                //スケジュール自動運転設定-終了時間
                BaseV71c.CCommonTimeAccessValue oOffTime = oDayTmerSet.OffTime;
                oOffTime.Enable = sourceList[i].OffTime.Enable;
                oOffTime.GmtDirection = sourceList[i].OffTime.GmtDirection;
                oOffTime.Hour = sourceList[i].OffTime.Hour;
                oOffTime.Minute = sourceList[i].OffTime.Minute;


                destList.Add(dest);
            }

            return destList;
        }

        /// <summary>
        /// スケジュール自動運転設定-昼休み時間のコンバート
        /// </summary>
        /// <param name="source">元のスケジュール自動運転設定-昼休み時間</param>
        /// <param name="dest">変換した後のスケジュール自動運転設定-昼休み時間</param>
        /// <returns>変換した後のスケジュール自動運転設定-昼休み時間</returns>
        public static BaseV71b.CLunchTime ConvertLunchTime(BaseV31b.CLunchTime source, ref BaseV71b.CLunchTime dest)
        {
            // When ConvertItem passes a null LunchTime, the object is created here and stored back
            // through the ref as well as returned.
            if (dest == null)
            {
                dest = new BaseV71b.CLunchTime();
            }

            BaseV71b.CLunchTime lunchTime = dest;

            //許可
            lunchTime.IsEnable = source.IsEnable;

            // On and off times are written field by field into the time objects lunchTime already
            // holds, so those must be non-null.
            BaseV71c.CCommonTimeAccessValue oOnTime = lunchTime.OnTime;
            //オン時間
            oOnTime.Enable = source.OnTime.Enable;
            oOnTime.GmtDirection = source.OnTime.GmtDirection;
            oOnTime.Hour = source.OnTime.Hour;
            oOnTime.Minute = source.OnTime.Minute;

            //オフ時間
            BaseV71c.CCommonTimeAccessValue oOffTime = lunchTime.OffTime;
            oOffTime.Enable = source.OffTime.Enable;
            oOffTime.GmtDirection = source.OffTime.GmtDirection;
            oOffTime.Hour = source.OffTime.Hour;
            oOffTime.Minute = source.OffTime.Minute;

            return dest;
        }

        /// <summary>
        /// 残業時の設定のコンバート
        /// </summary>
        /// <param name="source">元の残業時の設定</param>
        /// <param name="dest">変換した後の残業時の設定</param>
        /// <returns>変換した後の残業時の設定</returns>
        public static BaseV71b.COverTime ConvertOverTime(BaseV31b.COverTime source, ref BaseV71b.COverTime dest)
        {
            // Follows the same pattern as ConvertLunchTime: a null dest is created here and handed
            // back through both the ref and the return value.
            if (dest == null)
            {
                dest = new BaseV71b.COverTime();
            }

            // The password is copied in the form the 3.1 object holds it, together with its enable
            // flags; nothing here checks or transforms it.
            BaseV71b.COverTime overTime = dest;

            //許可に
            overTime.IsEnable = source.IsEnable;

            //パスワードを受け取る
            overTime.Password = source.Password;

            //パスワードを使用する
            overTime.IsPasswordEnable = source.IsPasswordEnable;

            return dest;
        }

    }
}
