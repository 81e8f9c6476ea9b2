// Written from the V722toV30 copy of this class in DataConvertV722 (017), read as V7.27.
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV30.Admin
{
    public class CWeeklyTimer
    {
        /// <summary>
        /// The steps are: create dest if it is null, copy IsEnable, replace the weekly setting
        /// list, fill the lunch and overtime objects, and then copy the two print permissions.
        /// </summary>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer();
            }

            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer destTemp = dest;

            destTemp.IsEnable = source.IsEnable;

            // The current LunchTime and OverTime of dest are passed by ref, so each converter
            // fills the existing object. If either is null, the converter creates one, and the
            // result is assigned back to dest. The weekly setting list, by contrast, is always
            // replaced with a newly built collection, so any settings dest held before are
            // dropped.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime tmplunch = destTemp.LunchTime;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime tmptime = destTemp.OverTime;

            ////毎週タイマー設定
            destTemp.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);

            ////昼休み時間配列
            destTemp.LunchTime = ConvertLunchTime(source.LunchTime, ref tmplunch);

            ////残業時間配列
            destTemp.OverTime = ConvertOverTime(source.OverTime, ref tmptime);

            ////操作パネルからの印刷・ローカルPCからの印刷
            destTemp.Permission.FaxPrint = source.Permission.FaxPrint;
            // The permission values are written directly onto dest's existing Permission, so dest
            // must already have one.
            destTemp.Permission.PcPrint = source.Permission.PcPrint;

            // The object returned is the same dest the caller passed in, or the one created when
            // the caller passed null.
            return (dest);
        }

        /// <summary>
        /// 毎週タイマー設定
        /// </summary>
        /// <returns>変換処理成功時CWeeklyTimerSettingCollection/変換処理失敗時Nothingを返却</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
        {
            int iIndex = new int();
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection destList = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();

    
            // The loop builds one new V30 setting per source entry, in source order. An empty
            // source gives an empty collection, since 0 <= -1 is false.
            for (iIndex = 0; iIndex <= sourceList.Count - 1; iIndex++)
            {
                DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting tmpSetting = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting();
                tmpSetting.IsEnable = sourceList[iIndex].IsEnable;
                tmpSetting.Week = sourceList[iIndex].Week;

                DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting tmpCWeekly = tmpSetting;

                // Each time value is copied field by field (Enable, GmtDirection, Hour, Minute),
                // with no range check on Hour or Minute. For example, a source OnTime of 8:30
                // arrives as Hour 8, Minute 30.
                DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CCommonTimeAccessValue tmpOn = tmpSetting.OnTime;
                //OnTime
                tmpOn.Enable = sourceList[iIndex].OnTime.Enable;
                tmpOn.GmtDirection = sourceList[iIndex].OnTime.GmtDirection;
                tmpOn.Hour = sourceList[iIndex].OnTime.Hour;
                tmpOn.Minute = sourceList[iIndex].OnTime.Minute;

                //OffTime
                DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CCommonTimeAccessValue tmpOff = tmpCWeekly.OffTime;
                tmpOff.Enable = sourceList[iIndex].OffTime.Enable;
                tmpOff.GmtDirection = sourceList[iIndex].OffTime.GmtDirection;
                tmpOff.Hour = sourceList[iIndex].OffTime.Hour;
                tmpOff.Minute = sourceList[iIndex].OffTime.Minute;


                // The setting is added only after both OnTime and OffTime are filled, so every
                // added entry carries both times.
                destList.Add(tmpSetting); ;
            }

            return (destList);
        }

        /// <summary>
        /// 昼休みタイマー
        /// </summary>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // As in ConvertItem, a null dest is replaced and handed back through the ref
            // parameter.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            }

            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime destTemp = dest;

            destTemp.IsEnable = source.IsEnable;
            
            //OnTime
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CCommonTimeAccessValue tempOn = destTemp.OnTime;
            // The lunch OnTime and OffTime are copied with the same four fields as a weekly
            // setting.
            tempOn.Enable = source.OnTime.Enable;
            tempOn.GmtDirection = source.OnTime.GmtDirection;
            tempOn.Hour = source.OnTime.Hour;
            tempOn.Minute = source.OnTime.Minute;

            //OffTime
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CCommonTimeAccessValue tempoff = destTemp.OffTime;
            tempoff.Enable = source.OffTime.Enable;
            tempoff.GmtDirection = source.OffTime.GmtDirection;
            tempoff.Hour = source.OffTime.Hour;
            tempoff.Minute = source.OffTime.Minute;

            return (dest);
        }

        /// <summary>
        /// 残業タイマー
        /// </summary>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime();
            }

            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime destTemp = dest;

            destTemp.IsEnable = source.IsEnable;
            // The password is copied as is, next to its enable flag, with no change to its
            // content.
            destTemp.Password = source.Password;
            destTemp.IsPasswordEnable = source.IsPasswordEnable;

            return (dest);
        }
    }
}
