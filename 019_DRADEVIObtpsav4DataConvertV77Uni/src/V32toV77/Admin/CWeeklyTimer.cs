/*
 * Converts the weekly, lunch-break and lights-out timer settings between the two admin data
 * models. ConvertItem first copies the top-level enable flag and replaces the destination's weekly
 * setting list with a newly built collection. It then hands the lunch and lights-out parts to
 * ConvertLunchTime and ConvertOverTime, reading each current value into a local that is passed by
 * ref and written back, so a null part is created. Last, it copies the two permission flags.
 * ConvertList turns each source entry into a new setting whose on and off times are filled field
 * by field.
 */
using DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Admin
{
    // クラス・メソッド説明
    // 管理者設定の 週別/昼休み/消灯時間タイマー の機能情報を変換するためのクラスです

    public class CWeeklyTimer
    {
        /// <summary>
        /// 週別/昼休み/消灯時間タイマー情報を変換する
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // A null destination is created here, and the same object is returned and left in the
            // ref argument.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.CWeeklyTimer();
            }

            DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.CWeeklyTimer destCWeeklyTimer;
            destCWeeklyTimer = dest;
            destCWeeklyTimer.IsEnable = source.IsEnable;

            // Office Athena製品化検討　当日発注対応の際、
            // 週別タイマー情報が外部から引き渡されたデータに存在するがコレクションクラスのクリアにより無くなるので修正
            if (source.WeeklyTimerSettingList.Count == 0)
            {
                // An empty source list still gets its own new, empty collection rather than going
                // through ConvertList; either branch drops whatever list the destination held
                // before.
                destCWeeklyTimer.WeeklyTimerSettingList = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();
            }
            else
            {
                destCWeeklyTimer.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
            }

            { var refLunchTime = destCWeeklyTimer.LunchTime; destCWeeklyTimer.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); destCWeeklyTimer.LunchTime = refLunchTime; }
            { var refOverTime = destCWeeklyTimer.OverTime; destCWeeklyTimer.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); destCWeeklyTimer.OverTime = refOverTime; }

            // The permission flags are written into the Permission object the destination already
            // holds; unlike the weekly list, that object is not replaced.
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CPermission destCPermission;
            destCPermission = destCWeeklyTimer.Permission;
            destCPermission.FaxPrint = source.Permission.FaxPrint;
            destCPermission.PcPrint = source.Permission.PcPrint;

            return dest;
        }

        /// <summary>
        /// 週別/昼休み/消灯時間タイマー項目のリスト情報を変換する
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            int intItem;
            intItem = 0;

            DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection destList;
            destList = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();

            // Entries are converted in source order, so index 0 of the source becomes index 0 of
            // the result; an empty source gives an empty collection.
            for (intItem = 0; intItem <= source.Count - 1; intItem++)
            {
                DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting destCWeeklyTimerSetting;
                // A new setting per entry keeps source and result independent; its OnTime and
                // OffTime objects must already exist, because their fields are assigned directly
                // below.
                destCWeeklyTimerSetting = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting();
                destCWeeklyTimerSetting.IsEnable = source[intItem].IsEnable;
                destCWeeklyTimerSetting.Week = source[intItem].Week;

                // Enable, GMT direction, hour and minute are copied one by one into the time
                // object the new setting holds, instead of replacing that object.
                DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CCommonTimeAccessValue setting = destCWeeklyTimerSetting.OnTime;
                setting.Enable = source[intItem].OnTime.Enable;
                setting.GmtDirection = source[intItem].OnTime.GmtDirection;
                setting.Hour = source[intItem].OnTime.Hour;
                setting.Minute = source[intItem].OnTime.Minute;

                DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting destCWeeklyTimerSetting_Pointer_inside;
                destCWeeklyTimerSetting_Pointer_inside = destCWeeklyTimerSetting;
                // The off time is filled the same way as the on time, on the same new setting.
                DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CCommonTimeAccessValue setting_inside = destCWeeklyTimerSetting_Pointer_inside.OffTime;
                setting_inside.Enable = source[intItem].OffTime.Enable;
                setting_inside.GmtDirection = source[intItem].OffTime.GmtDirection;
                setting_inside.Hour = source[intItem].OffTime.Hour;
                setting_inside.Minute = source[intItem].OffTime.Minute;

                destList.Add(destCWeeklyTimerSetting);

            }

            return destList;
        }

        /// <summary>
        /// 昼休み時間情報を変換する
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // Creating a missing destination here is what lets ConvertItem pass a null LunchTime
            // by ref and get a filled object back.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            }

            DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CLunchTime destCLunchTime;
            destCLunchTime = dest;
            destCLunchTime.IsEnable = source.IsEnable;

            DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CLunchTime destCLunchTime_Pointer;
            destCLunchTime_Pointer = destCLunchTime;
            // OnTime and OffTime are filled in place on the destination's own time objects, the
            // same way ConvertList fills each weekly entry.
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CCommonTimeAccessValue setting = destCLunchTime_Pointer.OnTime;
            setting.Enable = source.OnTime.Enable;
            setting.GmtDirection = source.OnTime.GmtDirection;
            setting.Hour = source.OnTime.Hour;
            setting.Minute = source.OnTime.Minute;

            DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CLunchTime destCLunchTime_Pointer_inside;
            destCLunchTime_Pointer_inside = destCLunchTime;
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CCommonTimeAccessValue setting_inside = destCLunchTime_Pointer_inside.OffTime;
            setting_inside.Enable = source.OffTime.Enable;
            setting_inside.GmtDirection = source.OffTime.GmtDirection;
            setting_inside.Hour = source.OffTime.Hour;
            setting_inside.Minute = source.OffTime.Minute;

            return dest;
        }

        /// <summary>
        /// 消灯時間情報を変換する
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            // As with the lunch time, a null lights-out destination is created so ConvertItem's
            // ref call always ends with an object.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.COverTime();
            }

            DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.COverTime destCLunckOffTime;
            destCLunckOffTime = dest;
            destCLunckOffTime.IsEnable = source.IsEnable;
            // The password and its enable flag are copied as they are, with no change of form.
            destCLunckOffTime.Password = source.Password;
            destCLunckOffTime.IsPasswordEnable = source.IsPasswordEnable;

            return dest;
        }
    }
}
