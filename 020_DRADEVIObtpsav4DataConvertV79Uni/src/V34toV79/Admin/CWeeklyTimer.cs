/*
 * Converts a V3.4 weekly timer setting into a V7.9 one. ConvertItem copies the enable flag and the
 * permissions, replaces the weekly schedule list with a new collection built by ConvertList, and
 * hands lunch time and overtime to ConvertLunchTime and ConvertOverTime. Each single-object method
 * follows the same ref pattern: it allocates the destination only when given null, otherwise fills
 * the existing object, and returns that same object.
 */
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV79.Admin
{
    /// <summary>
    /// Class that converts CWeeklyTimer of time setting.
    /// </summary>
    public class CWeeklyTimer
    {
        /// <summary>
        /// Method that copies property value.
        /// </summary>
        /// <param name="source">Copy source</param>
        /// <param name="dest">Copy destination</param>
        /// <returns>the Conversion result</returns>
        public static DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // A null dest is replaced by a new timer, which the caller's variable also receives
            // through ref.
            if (dest == null)
            {
                dest = new DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer();
            }

            DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer srcCWeeklyTimer = dest;


            srcCWeeklyTimer.IsEnable = source.IsEnable;

            // Both branches assign a new collection, so any schedule entries already on dest are
            // discarded rather than merged; an empty source gives an empty list.
            if (source.WeeklyTimerSettingList.Count == 0)
            {
                srcCWeeklyTimer.WeeklyTimerSettingList = new CWeeklyTimerSettingCollection();
            }
            else
            {
                srcCWeeklyTimer.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
            }

            // LunchTime
            { var refLunchTime = srcCWeeklyTimer.LunchTime; srcCWeeklyTimer.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); srcCWeeklyTimer.LunchTime = refLunchTime; }

            //OverTime
            { var refOverTime = srcCWeeklyTimer.OverTime; srcCWeeklyTimer.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); srcCWeeklyTimer.OverTime = refOverTime; }

            // Permission is written into the object dest already holds; only FaxPrint and PcPrint
            // are copied.
            DataObjectV79.Device.AdminSetting.Permanent.Parameter.CPermission srcDestPermission = srcCWeeklyTimer.Permission;

            srcDestPermission.FaxPrint = source.Permission.FaxPrint;
            srcDestPermission.PcPrint = source.Permission.PcPrint;

            return dest;
        }

        /// <summary>
        /// Method that copies CWeeklyTimerSettingCollection.
        /// </summary>
        /// <param name="source">Copy source</param>
        /// <returns>the Conversion result</returns>
        public static CWeeklyTimerSettingCollection ConvertList(DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            int intIndex = 0;

            CWeeklyTimerSettingCollection WeeklyTimerSettingCollection = new CWeeklyTimerSettingCollection();

            // Iterates by index from 0 to Count - 1, so an empty source gives an empty collection
            // and entry order is kept.
            int intSrcList1Count = source.Count - 1;
            for (intIndex = 0; intIndex <= intSrcList1Count; intIndex++)
            {
                CWeeklyTimerSetting WeeklyTimerSetting = new CWeeklyTimerSetting();
                WeeklyTimerSetting.IsEnable = source[intIndex].IsEnable;
                WeeklyTimerSetting.Week = source[intIndex].Week;

                // cWeeklyTimer is a second reference to WeeklyTimerSetting, so the OffTime values
                // below land on the same entry as OnTime.
                CWeeklyTimerSetting cWeeklyTimer = WeeklyTimerSetting; ;

                //OnTime
                CCommonTimeAccessValue OnTime = WeeklyTimerSetting.OnTime;
                // OnTime and OffTime are the objects the new setting already holds. They are
                // filled field by field, including the GMT direction, with no adjustment of hour
                // or minute.
                OnTime.Enable = source[intIndex].OnTime.Enable;
                OnTime.GmtDirection = source[intIndex].OnTime.GmtDirection;
                OnTime.Hour = source[intIndex].OnTime.Hour;
                OnTime.Minute = source[intIndex].OnTime.Minute;

                //OffTime
                CCommonTimeAccessValue OffTime = cWeeklyTimer.OffTime;
                OffTime.Enable = source[intIndex].OffTime.Enable;
                OffTime.GmtDirection = source[intIndex].OffTime.GmtDirection;
                OffTime.Hour = source[intIndex].OffTime.Hour;
                OffTime.Minute = source[intIndex].OffTime.Minute;

                WeeklyTimerSettingCollection.Add(WeeklyTimerSetting);
            }

            return WeeklyTimerSettingCollection;
        }

        /// <summary>
        /// Method that copies LunchTime.
        /// </summary>
        /// <param name="source">Copy source</param>
        /// <param name="dest">Copy destination</param>
        /// <returns>the Conversion result</returns>
        public static CLunchTime ConvertLunchTime(DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DataObjectV79.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // Same null handling as ConvertItem; the nested OnTime and OffTime are then written in
            // place, so they must exist on dest.
            if (dest == null)
            {
                dest = new DataObjectV79.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            }

            DataObjectV79.Device.AdminSetting.Permanent.Parameter.CLunchTime cLunchTime = dest;


            cLunchTime.IsEnable = source.IsEnable;

            //OnTime
            CCommonTimeAccessValue OnTime = cLunchTime.OnTime;
            OnTime.Enable = source.OnTime.Enable;
            OnTime.GmtDirection = source.OnTime.GmtDirection;
            OnTime.Hour = source.OnTime.Hour;
            OnTime.Minute = source.OnTime.Minute;

            //OffTime
            CCommonTimeAccessValue OffTime = cLunchTime.OffTime;
            OffTime.Enable = source.OffTime.Enable;
            OffTime.GmtDirection = source.OffTime.GmtDirection;
            OffTime.Hour = source.OffTime.Hour;
            OffTime.Minute = source.OffTime.Minute;

            return dest;
        }


        /// <summary>
        /// Method that copies OverTime.
        /// </summary>
        /// <param name="source">Copy source</param>
        /// <param name="dest">Copy destination</param>
        /// <returns>the Conversion result</returns>
        public static COverTime ConvertOverTime(DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DataObjectV79.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV79.Device.AdminSetting.Permanent.Parameter.COverTime();
            }

            DataObjectV79.Device.AdminSetting.Permanent.Parameter.COverTime cOverTime = dest;

            cOverTime.IsEnable = source.IsEnable;
            // The password is copied as stored, together with its enable flag.
            cOverTime.Password = source.Password;
            cOverTime.IsPasswordEnable = source.IsPasswordEnable;


            return dest;
        }
    }
}
