/*
 * Converts a weekly timer setting from the V32 object model into the V727 one. ConvertItem fills
 * the destination, creating it when null, and hands each part to a helper: ConvertList builds a
 * new collection of day settings, and ConvertLunchTime and ConvertOverTime fill the lunch break
 * and overtime objects. The print permission flags are copied in place. Each helper that takes a
 * ref dest creates it when null and returns the same object it filled.
 */
using DestPermanent = DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent;
using SrcPermanent = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent;
using SrcParameter = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.Parameter;

using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V32toV727.Admin
{
    public class CWeeklyTimer
    {
        /// <summary>
        /// 週間タイマー変換メソッド
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="dest">変換後データ</param>
        /// <returns>変換後データ</returns>
        public static DestPermanent.CWeeklyTimer ConvertItem(SrcPermanent.CWeeklyTimer source, ref DestPermanent.CWeeklyTimer dest)
        {
            if (dest == null)
                dest = new DestPermanent.CWeeklyTimer();

            var objWeeklyTimer = dest;
            objWeeklyTimer.IsEnable = source.IsEnable;

            // Both branches assign a new collection, so settings already in dest are dropped; an
            // empty source gives an empty collection.
            if (source.WeeklyTimerSettingList.Count == 0)
            {
                objWeeklyTimer.WeeklyTimerSettingList = new CWeeklyTimerSettingCollection();
            }
            else
            {
                objWeeklyTimer.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
            }
            { var refLunchTime = objWeeklyTimer.LunchTime; objWeeklyTimer.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); objWeeklyTimer.LunchTime = refLunchTime; }
            { var refOverTime = objWeeklyTimer.OverTime; objWeeklyTimer.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); objWeeklyTimer.OverTime = refOverTime; }

            // The fax and PC print permissions are written into the permission object dest already
            // holds rather than into a new one.
            var objPermission = objWeeklyTimer.Permission;
            objPermission.FaxPrint = source.Permission.FaxPrint;
            objPermission.PcPrint = source.Permission.PcPrint;

            return dest;
        }
        /// <summary>
        /// 週間設定変換メソッド
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <returns>変換後データ</returns>
        public static CWeeklyTimerSettingCollection ConvertList(SrcParameter.CWeeklyTimerSettingCollection source)
        {
            int l;

            var destList = new CWeeklyTimerSettingCollection();

            // Each source day becomes a new CWeeklyTimerSetting appended in the same order, so
            // index l in the result matches index l in the source.
            for (l = 0; l <= source.Count - 1; l++)
            {
                var item = new CWeeklyTimerSetting();
                item.IsEnable = source[l].IsEnable;
                item.Week = source[l].Week;

                // The on and off times are written into the time objects the new setting already
                // holds, copying the enable switch, GMT direction, hour and minute of each.
                var destOnTime = item.OnTime;
                destOnTime.Enable = source[l].OnTime.Enable;
                destOnTime.GmtDirection = source[l].OnTime.GmtDirection;
                destOnTime.Hour = source[l].OnTime.Hour;
                destOnTime.Minute = source[l].OnTime.Minute;

                var destOffTime = item.OffTime;
                destOffTime.Enable = source[l].OffTime.Enable;
                destOffTime.GmtDirection = source[l].OffTime.GmtDirection;
                destOffTime.Hour = source[l].OffTime.Hour;
                destOffTime.Minute = source[l].OffTime.Minute;

                destList.Add(item);
            }

            return destList;
        }
        /// <summary>
        /// 昼休み設定変換メソッド
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="dest">変換後データ</param>
        /// <returns>変換後データ</returns>
        public static CLunchTime ConvertLunchTime(SrcParameter.CLunchTime source, ref CLunchTime dest)
        {
            // A null dest is replaced through the ref parameter; otherwise the existing lunch
            // break object and its on and off time objects are overwritten field by field.
            if (dest == null)
                dest = new CLunchTime();

            var objLunchTime = dest;
            objLunchTime.IsEnable = source.IsEnable;

            var destOnTime = objLunchTime.OnTime;
            destOnTime.Enable = source.OnTime.Enable;
            destOnTime.GmtDirection = source.OnTime.GmtDirection;
            destOnTime.Hour = source.OnTime.Hour;
            destOnTime.Minute = source.OnTime.Minute;

            var destOffTime = objLunchTime.OffTime;
            destOffTime.Enable = source.OffTime.Enable;
            destOffTime.GmtDirection = source.OffTime.GmtDirection;
            destOffTime.Hour = source.OffTime.Hour;
            destOffTime.Minute = source.OffTime.Minute;

            return dest;
        }
        /// <summary>
        /// 残業設定変換メソッド
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="dest">変換後データ</param>
        /// <returns>変換後データ</returns>
        public static COverTime ConvertOverTime(SrcParameter.COverTime source, ref COverTime dest)
        {
            // Only the enable switch, the password and the password switch are copied; any other
            // field of an existing dest keeps its value.
            if (dest == null)
                dest = new COverTime();

            var objOverTime = dest;
            objOverTime.IsEnable = source.IsEnable;
            objOverTime.Password = source.Password;
            objOverTime.IsPasswordEnable = source.IsPasswordEnable;

            return dest;
        }
    }
}
