
/*
 * Converts V30 weekly timer settings into the V50 model. ConvertItem copies the enable flag and
 * permissions into a destination, which it creates when given null, and replaces the weekly list
 * with a freshly built collection. It hands the lunch and overtime sub-objects to ConvertLunchTime
 * and ConvertOverTime, which fill the object passed to them or create one when it is null. Nested
 * OnTime, OffTime and Permission objects are written in place, so they must already exist on the
 * destination objects.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV50.Admin
{
    using Microsoft.VisualBasic;
    using System;

    public class CWeeklyTimer
    {
#region  Public Method 
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer();
            }

                dest.IsEnable = source.IsEnable;
                // The weekly list is always replaced, never merged. An empty source yields a new
                // empty collection; otherwise ConvertList builds a new collection of the same
                // length, so any settings dest held before are dropped.
                if (source.WeeklyTimerSettingList.Count == 0)
                {
                    dest.WeeklyTimerSettingList = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();
                }
                else
                {
                    dest.WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList);
                }
                { var refLunchTime = dest.LunchTime; dest.LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, ref refLunchTime); dest.LunchTime = refLunchTime; }
                { var refOverTime = dest.OverTime; dest.OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, ref refOverTime); dest.OverTime = refOverTime; }

                    // Permission is copied field by field into the object dest already holds; only
                    // FaxPrint and PcPrint are carried over.
                    dest.Permission.FaxPrint = source.Permission.FaxPrint;
                    dest.Permission.PcPrint = source.Permission.PcPrint;

            return dest;

        }
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
        {
            int intCount = 0;
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();
            // One new V50 setting is made per source entry, in source order, so three source
            // entries give destList three settings at indexes 0 to 2.
            for (intCount = 0; intCount <= sourceList.Count - 1; intCount++)
            {
                DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting objData = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting();
                    objData.IsEnable = sourceList[intCount].IsEnable;
                    objData.Week = sourceList[intCount].Week;
                        // OnTime and OffTime are filled in place on the new setting, so its
                        // constructor must have created them. Each copies Enable, GmtDirection,
                        // Hour and Minute.
                        objData.OnTime.Enable = sourceList[intCount].OnTime.Enable;
                        objData.OnTime.GmtDirection = sourceList[intCount].OnTime.GmtDirection;
                        objData.OnTime.Hour = sourceList[intCount].OnTime.Hour;
                        objData.OnTime.Minute = sourceList[intCount].OnTime.Minute;
                        objData.OffTime.Enable = sourceList[intCount].OffTime.Enable;
                        objData.OffTime.GmtDirection = sourceList[intCount].OffTime.GmtDirection;
                        objData.OffTime.Hour = sourceList[intCount].OffTime.Hour;
                        objData.OffTime.Minute = sourceList[intCount].OffTime.Minute;
                destList.Add(objData);
            }
            return destList;
        }
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // When the caller's object is not null it is updated in place and the same reference
            // is returned. That is why ConvertItem can assign both the result and the ref value to
            // LunchTime.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            }
                dest.IsEnable = source.IsEnable;
                    dest.OnTime.Enable = source.OnTime.Enable;
                    dest.OnTime.GmtDirection = source.OnTime.GmtDirection;
                    dest.OnTime.Hour = source.OnTime.Hour;
                    dest.OnTime.Minute = source.OnTime.Minute;
                    dest.OffTime.Enable = source.OffTime.Enable;
                    dest.OffTime.GmtDirection = source.OffTime.GmtDirection;
                    dest.OffTime.Hour = source.OffTime.Hour;
                    dest.OffTime.Minute = source.OffTime.Minute;
            return dest;
        }
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime();
            }
                dest.IsEnable = source.IsEnable;
                // The overtime password and its enable flag are copied unchanged, together with
                // IsEnable.
                dest.Password = source.Password;
                dest.IsPasswordEnable = source.IsPasswordEnable;
            return dest;
        }
#endregion
    }
}
