/*
 * Converts a V31 weekly timer setting into the V722 model. ConvertItem copies the enable flag and
 * the permission flags, and it builds a new weekly schedule list through ConvertList. It then
 * passes the current lunch and overtime objects by ref to ConvertLunchTime and ConvertOverTime,
 * which fill those objects in place or create them when they are null. Time values are copied
 * field by field into the time objects that each destination already holds.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Permanent.Parameter;
using V31 = DRADEVIO.bt.psa.v3.DataObjectV31;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V31toV722.Admin
{
    public class CWeeklyTimer
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            if (dest == null) dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Permanent.CWeeklyTimer();

            DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Permanent.CWeeklyTimer switchDest = dest;

            switchDest.IsEnable = source.IsEnable;

            // The schedule list is always replaced, never merged: an empty source gives a new
            // empty collection and any other source gives a list built by ConvertList, so entries
            // that a reused dest held before are dropped.
            if (source.WeeklyTimerSettingList.Count == 0)
            {
                switchDest.WeeklyTimerSettingList = new CWeeklyTimerSettingCollection();
            }
            else
            {
                switchDest.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
            }
            { var refLunchTime = switchDest.LunchTime; switchDest.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); switchDest.LunchTime = refLunchTime; }
            { var refOverTime = switchDest.OverTime; switchDest.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); switchDest.OverTime = refOverTime; }

            // Permission
            CPermission oPermission = switchDest.Permission;
            // Permission is written in place on dest's existing object, so only the fax print and
            // PC print flags change.
            oPermission.FaxPrint = source.Permission.FaxPrint;
            oPermission.PcPrint = source.Permission.PcPrint;

            return dest;
        }

        public static CWeeklyTimerSettingCollection ConvertList(V31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
        {
            Int32 intLoop = 0;
            CWeeklyTimerSettingCollection destList = new CWeeklyTimerSettingCollection();

            // Each source entry yields a new CWeeklyTimerSetting, added in source order, so the
            // result has the same count. The OnTime and OffTime objects are read from the new
            // setting and written in place, and only their enable flag, GMT direction, hour and
            // minute are set.
            for (intLoop = 0; intLoop <= sourceList.Count - 1; intLoop++)
            {
                CWeeklyTimerSetting item = new CWeeklyTimerSetting();

                item.IsEnable = sourceList[intLoop].IsEnable;
                item.Week = sourceList[intLoop].Week;

                // oWeeklyTimerSetting is the same object as item, so writing OffTime through it
                // still changes the setting that is added below.
                CWeeklyTimerSetting oWeeklyTimerSetting = item;

                // OnTime
                CCommonTimeAccessValue oOnTime = item.OnTime;
                oOnTime.Enable = sourceList[intLoop].OnTime.Enable;
                oOnTime.GmtDirection = sourceList[intLoop].OnTime.GmtDirection;
                oOnTime.Hour = sourceList[intLoop].OnTime.Hour;
                oOnTime.Minute = sourceList[intLoop].OnTime.Minute;

                // OffTime
                CCommonTimeAccessValue oOffTime = oWeeklyTimerSetting.OffTime;
                oOffTime.Enable = sourceList[intLoop].OffTime.Enable;
                oOffTime.GmtDirection = sourceList[intLoop].OffTime.GmtDirection;
                oOffTime.Hour = sourceList[intLoop].OffTime.Hour;
                oOffTime.Minute = sourceList[intLoop].OffTime.Minute;

                destList.Add(item);
            }

            return destList;
        }

        public static CLunchTime ConvertLunchTime(V31.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref CLunchTime dest)
        {
            // As in the overtime helper, a caller's object is kept when one is given, so only the
            // enable flag and the four time fields of OnTime and OffTime change; its other values
            // stay as they were.
            if (dest == null) dest = new CLunchTime();

            CLunchTime switchDest = dest;

            switchDest.IsEnable = source.IsEnable;

            // OnTime
            CCommonTimeAccessValue oOnTime = switchDest.OnTime;
            oOnTime.Enable = source.OnTime.Enable;
            oOnTime.GmtDirection = source.OnTime.GmtDirection;
            oOnTime.Hour = source.OnTime.Hour;
            oOnTime.Minute = source.OnTime.Minute;

            // OffTime
            CCommonTimeAccessValue oOffTime = switchDest.OffTime;
            oOffTime.Enable = source.OffTime.Enable;
            oOffTime.GmtDirection = source.OffTime.GmtDirection;
            oOffTime.Hour = source.OffTime.Hour;
            oOffTime.Minute = source.OffTime.Minute;

            return dest;
        }

        public static COverTime ConvertOverTime(V31.Device.AdminSetting.Permanent.Parameter.COverTime source, ref COverTime dest)
        {
            if (dest == null) dest = new COverTime();

            COverTime switchDest = dest;

            switchDest.IsEnable = source.IsEnable;
            switchDest.Password = source.Password;
            switchDest.IsPasswordEnable = source.IsPasswordEnable;

            return dest;
        }
    }
}
