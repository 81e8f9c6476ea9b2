/*
 * Copies the V3.2.2 weekly timer settings to V7.1.6. ConvertItem copies the enable flag and
 * replaces the per-day list with a new collection built by ConvertList. Lunch and overtime
 * settings go through ConvertLunchTime and ConvertOverTime, each given the target's existing
 * sub-object by reference so it is filled in place or created when null, and the result is stored
 * back. The print permissions are then filled in place on the target.
 */
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V322toV716.Admin
{
    /// <summary>
    /// 週間タイマークラス
    /// </summary>
    public class CWeeklyTimer
    {
        /// <summary>
        /// 項目のコンバートを行います
        /// </summary>
        /// <param name="source">変換対象</param>
        /// <param name="dest">変換先</param>
        public static DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(
            DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // A null target gets a new object. Otherwise LunchTime, OverTime and Permission on the
            // existing target are reused.
            if (dest == null)
            {
                dest = new DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer();
            }

            DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer objDest = dest;

            objDest.IsEnable = source.IsEnable;
            // Both branches store a new collection, so any per-day settings already on the target
            // are dropped. ConvertList would also return an empty collection for zero entries.
            if (0 == source.WeeklyTimerSettingList.Count)
            {
                // 曜日単位設定リストが 0 件の場合は空リストを生成
                objDest.WeeklyTimerSettingList = new CWeeklyTimerSettingCollection();
            }
            else
            {
                objDest.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
            }
            { var refLunchTime = objDest.LunchTime; objDest.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); objDest.LunchTime = refLunchTime; }
            { var refOverTime = objDest.OverTime; objDest.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); objDest.OverTime = refOverTime; }
            // Permission is filled in place and must already exist on the target. Only the
            // fax-print and PC-print values are copied.
            CPermission objPermissionDest = objDest.Permission;
            objPermissionDest.FaxPrint = source.Permission.FaxPrint;
            objPermissionDest.PcPrint = source.Permission.PcPrint;

            return dest;
        }

        /// <summary>
        /// 項目リストのコンバートを行います
        /// </summary>
        /// <param name="source">変換対象</param>
        /// <returns>変換先</returns>
        public static CWeeklyTimerSettingCollection ConvertList(DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            // Builds one new setting per source entry, keeping source order. For example, three
            // source days give three new settings, with indexes 0 to 2 matching.
            int lngCounti = 0;
            CWeeklyTimerSettingCollection objWeeklyTimerCollectionDest = new CWeeklyTimerSettingCollection();
            for (lngCounti = 0; lngCounti <= source.Count - 1; lngCounti++)
            {
                CWeeklyTimerSetting objWeeklyTimerDest = new CWeeklyTimerSetting();
                objWeeklyTimerDest.IsEnable = source[lngCounti].IsEnable;
                objWeeklyTimerDest.Week = source[lngCounti].Week;
                // Another reference to the same setting, so OffTime below is read from the object
                // being built.
                CWeeklyTimerSetting objTimerDest = objWeeklyTimerDest;
                // OnTime and OffTime are not created here, so a new CWeeklyTimerSetting must
                // already provide them.
                CCommonTimeAccessValue objOnTimeDest = objWeeklyTimerDest.OnTime;
                objOnTimeDest.Enable = source[lngCounti].OnTime.Enable;
                objOnTimeDest.GmtDirection = source[lngCounti].OnTime.GmtDirection;
                objOnTimeDest.Hour = source[lngCounti].OnTime.Hour;
                objOnTimeDest.Minute = source[lngCounti].OnTime.Minute;
                CCommonTimeAccessValue objOffTimeDest = objTimerDest.OffTime;
                objOffTimeDest.Enable = source[lngCounti].OffTime.Enable;
                objOffTimeDest.GmtDirection = source[lngCounti].OffTime.GmtDirection;
                objOffTimeDest.Hour = source[lngCounti].OffTime.Hour;
                objOffTimeDest.Minute = source[lngCounti].OffTime.Minute;
                objWeeklyTimerCollectionDest.Add(objWeeklyTimerDest);
            }
            return objWeeklyTimerCollectionDest;
        }

        /// <summary>
        /// 項目のコンバートを行います
        /// </summary>
        /// <param name="source">変換対象</param>
        /// <param name="dest">変換先</param>
        public static CLunchTime ConvertLunchTime(DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref CLunchTime dest)
        {
            // A null target gets a new object. Otherwise the existing lunch-time object, including
            // its OnTime and OffTime, is overwritten in place.
            if (dest == null)
            {
                dest = new CLunchTime();
            }

            CLunchTime objDest = dest;

            objDest.IsEnable = source.IsEnable;
            CCommonTimeAccessValue objOnTimeDest = objDest.OnTime;
            objOnTimeDest.Enable = source.OnTime.Enable;
            objOnTimeDest.GmtDirection = source.OnTime.GmtDirection;
            objOnTimeDest.Hour = source.OnTime.Hour;
            objOnTimeDest.Minute = source.OnTime.Minute;
            CCommonTimeAccessValue objOffTimeDest = objDest.OffTime;
            objOffTimeDest.Enable = source.OffTime.Enable;
            objOffTimeDest.GmtDirection = source.OffTime.GmtDirection;
            objOffTimeDest.Hour = source.OffTime.Hour;
            objOffTimeDest.Minute = source.OffTime.Minute;

            return dest;
        }

        /// <summary>
        /// 項目のコンバートを行います
        /// </summary>
        /// <param name="source">変換対象</param>
        /// <param name="dest">変換先</param>
        public static COverTime ConvertOverTime(DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime source, ref COverTime dest)
        {
            // Same create-or-reuse rule as ConvertLunchTime. Only the enable flag, password and
            // password-enable flag are copied.
            if (dest == null)
            {
                dest = new COverTime();
            }

            COverTime objDest = dest;

            objDest.IsEnable = source.IsEnable;
            objDest.Password = source.Password;
            objDest.IsPasswordEnable = source.IsPasswordEnable;

            return dest;
        }
    }
}
