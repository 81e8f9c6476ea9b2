/*
 * Converts the V322 weekly timer settings into V719 form: the enable flag, the per-day timer list,
 * the lunch-time and over-time settings, and the print permissions. ConvertItem drives the
 * conversion and calls ConvertList, ConvertLunchTime and ConvertOverTime for the nested parts. The
 * lunch and over-time parts are passed through a temporary ref local holding dest's current
 * object, so an existing sub-object is filled in place and a missing one is created and stored
 * back. The nested converters follow the same pattern as ConvertItem, filling a given destination
 * or creating one when it is null.
 */
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter;

using DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V322toV719.Admin
{
    /// <summary>
    /// CWeeklyTimer用の変換クラス
    /// </summary>
    public class CWeeklyTimer
    {
        /// <summary>
        /// CWeeklyタイマー用の変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // dest is reused when given, or else created, and the same object is both returned and
            // left in dest.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.CWeeklyTimer();
            }

            dest.IsEnable = source.IsEnable;

            // The day list is always replaced, never merged. An empty source gives a new empty
            // collection and any other source gives a fresh list from ConvertList, so entries
            // already on a reused dest are discarded.
            if (source.WeeklyTimerSettingList.Count == 0)
            {
                dest.WeeklyTimerSettingList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();
            }
            else
            {
                dest.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
            }

            { var refLunchTime = dest.LunchTime; dest.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); dest.LunchTime = refLunchTime; }
            { var refOverTime = dest.OverTime; dest.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); dest.OverTime = refOverTime; }

            // Permission is written field by field into the object dest already holds, so that
            // object must exist on dest.
            dest.Permission.FaxPrint = source.Permission.FaxPrint;
            dest.Permission.PcPrint = source.Permission.PcPrint;


            return dest;
        }//ConvertItem

        /// <summary>
        /// CWeeklyTimerSettingCollection用の変換
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            int intIndex = 0;
            // Builds a new collection with one new V719 setting per source entry, in the same
            // order, and a source with no entries yields an empty collection.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection objWeekList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();

            for (intIndex = 0; intIndex <= source.Count - 1; intIndex++)
            {
                var WeekItem = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting();


                // The day and its on and off times are copied field by field, including each
                // time's enable flag and GMT direction. Hour and minute are taken as they are,
                // with no range check.
                WeekItem.IsEnable = source[intIndex].IsEnable;
                WeekItem.Week = source[intIndex].Week;
                WeekItem.OnTime.Enable = source[intIndex].OnTime.Enable;
                WeekItem.OnTime.GmtDirection = source[intIndex].OnTime.GmtDirection;
                WeekItem.OnTime.Hour = source[intIndex].OnTime.Hour;
                WeekItem.OnTime.Minute = source[intIndex].OnTime.Minute;
                WeekItem.OffTime.Enable = source[intIndex].OffTime.Enable;
                WeekItem.OffTime.GmtDirection = source[intIndex].OffTime.GmtDirection;
                WeekItem.OffTime.Hour = source[intIndex].OffTime.Hour;
                WeekItem.OffTime.Minute = source[intIndex].OffTime.Minute;

                objWeekList.Add(WeekItem);
            }

            return objWeekList;
        }//ConvertList

        /// <summary>
        /// CLanchTime用
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // When dest is given it is reused, so OnTime and OffTime are written into the
            // sub-objects it already holds.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.Parameter.CLunchTime();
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
        }//ConvertLunchTime

        /// <summary>
        /// COverTime用
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            // The enable flag and the password settings are copied, reusing dest when given.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.Parameter.COverTime();
            }

            dest.IsEnable = source.IsEnable;
            dest.Password = source.Password;
            dest.IsPasswordEnable = source.IsPasswordEnable;

            return dest;
        }//ConvertOverTime
    }
}
