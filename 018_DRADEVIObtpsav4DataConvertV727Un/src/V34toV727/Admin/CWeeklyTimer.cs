/*
 * Copies a device's weekly timer settings from the V34 object model into the V727 one. ConvertItem
 * fills or creates the destination and replaces its per-day list with the result of ConvertList.
 * It passes the lunch and overtime parts through ConvertLunchTime and ConvertOverTime, then copies
 * the fax and PC print permissions. ConvertList builds a brand-new collection, copying each day's
 * enable flag, weekday, and on and off times field by field. Unlike the IP filtering conversion,
 * the per-day list is replaced rather than appended to, so earlier destination entries are
 * dropped.
 */
using System.Collections.Generic;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V34toV727.Admin
{
    // 曜日別タイマー設定
    // Weekly timer setting
    public class CWeeklyTimer
    {
        /// <summary>
        ///  曜日別タイマー設定設定の変換
        /// Weekly timer setting conversion
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // When no destination is given, a new one is created, and the ref parameter hands that
            // object back to the caller too.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.CWeeklyTimer();
            }

            DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.CWeeklyTimer _WeeklyTimer = dest;
            // 曜日別タイマー機能設定
            // Weekly timer function setting
            _WeeklyTimer.IsEnable = source.IsEnable;
            // 曜日別タイマー設定一覧
            // Weekly timer setting list
            if (source.WeeklyTimerSettingList.Count == 0)
            {
                // Whichever branch runs, the destination ends up with a new collection, so any
                // days it held before are discarded. An empty source gives an empty list.
                _WeeklyTimer.WeeklyTimerSettingList = new DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();
            }
            else
            {
                _WeeklyTimer.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
            }
            // 昼休み時間設定
            // Lunch time setting
            { var refLunchTime = _WeeklyTimer.LunchTime; _WeeklyTimer.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); _WeeklyTimer.LunchTime = refLunchTime; }
            // 残業時間帯設定
            // Overtime setting
            { var refOverTime = _WeeklyTimer.OverTime; _WeeklyTimer.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); _WeeklyTimer.OverTime = refOverTime; }
            // 個別制限項目設定
            // Individual restriction item settings
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.Parameter.CPermission _Permission = _WeeklyTimer.Permission;
            // Only the fax print and PC print permissions are carried over, and they are written
            // into the Permission object already on the destination.
            _Permission.FaxPrint = source.Permission.FaxPrint;
            _Permission.PcPrint = source.Permission.PcPrint;

            return dest;
        }

        /// <summary>
        ///  曜日別タイマー設定一覧の変換
        /// List conversion by day of week
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            // Each source day becomes a new V727 setting appended in source order. With three
            // source days, the result has three entries at indexes 0, 1 and 2, matching the
            // source.
            int i = 0;

            DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection u_WeeklyTimerSettingList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();

            for (i = 0; i <= source.Count - 1; i++)
            {
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting _WeeklyTimerSetting = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting();
                _WeeklyTimerSetting.IsEnable = source[i].IsEnable;
                _WeeklyTimerSetting.Week = source[i].Week;

                // _WeeklyTimerSetting2 refers to the same object as _WeeklyTimerSetting, so
                // writing OffTime through it fills the setting that is added to the list.
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting _WeeklyTimerSetting2 = _WeeklyTimerSetting;
                // The on time receives four values unchanged from the source: the enable flag, the
                // GMT direction, the hour and the minute.
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CCommonTimeAccessValue _CommonTimeAccessValue = _WeeklyTimerSetting.OnTime;
                _CommonTimeAccessValue.Enable = source[i].OnTime.Enable;
                _CommonTimeAccessValue.GmtDirection = source[i].OnTime.GmtDirection;
                _CommonTimeAccessValue.Hour = source[i].OnTime.Hour;
                _CommonTimeAccessValue.Minute = source[i].OnTime.Minute;

                // The same local is reused for the off time, which receives the same four fields
                // from the source's off time.
                _CommonTimeAccessValue = _WeeklyTimerSetting2.OffTime;
                _CommonTimeAccessValue.Enable = source[i].OffTime.Enable;
                _CommonTimeAccessValue.GmtDirection = source[i].OffTime.GmtDirection;
                _CommonTimeAccessValue.Hour = source[i].OffTime.Hour;
                _CommonTimeAccessValue.Minute = source[i].OffTime.Minute;
                u_WeeklyTimerSettingList.Add(_WeeklyTimerSetting);
            }

            return u_WeeklyTimerSettingList;
        }

        /// <summary>
        ///  昼休み時間設定設定の変換
        /// Lunch time setting conversion
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // A null destination is replaced with a new lunch-time object, which the caller
            // receives both through ref and as the return value. ConvertItem stores both, and they
            // are the same object.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            }

            DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.Parameter.CLunchTime _LunchTime = dest;
            _LunchTime.IsEnable = source.IsEnable;
            // オン時刻
            // On time
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CCommonTimeAccessValue _CommonTimeAccessValue = _LunchTime.OnTime;
            // The on and off times are copied field by field into the destination's existing time
            // objects rather than being replaced by new ones.
            _CommonTimeAccessValue.Enable = source.OnTime.Enable;
            _CommonTimeAccessValue.GmtDirection = source.OnTime.GmtDirection;
            _CommonTimeAccessValue.Hour = source.OnTime.Hour;
            _CommonTimeAccessValue.Minute = source.OnTime.Minute;
            // オフ時刻
            // Off time
            _CommonTimeAccessValue = _LunchTime.OffTime;
            _CommonTimeAccessValue.Enable = source.OffTime.Enable;
            _CommonTimeAccessValue.GmtDirection = source.OffTime.GmtDirection;
            _CommonTimeAccessValue.Hour = source.OffTime.Hour;
            _CommonTimeAccessValue.Minute = source.OffTime.Minute;

            return dest;
        }

        /// <summary>
        ///  残業時間帯設定設定の変換
        /// Overtime setting conversion
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            // Creates the overtime destination when it is null, then copies the enable flag, the
            // password unchanged and the password enable flag.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.Parameter.COverTime();
            }

            DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.Parameter.COverTime _OverTime = dest;
            _OverTime.IsEnable = source.IsEnable;
            _OverTime.Password = source.Password;
            _OverTime.IsPasswordEnable = source.IsPasswordEnable;

            return dest;
        }
    }
}
