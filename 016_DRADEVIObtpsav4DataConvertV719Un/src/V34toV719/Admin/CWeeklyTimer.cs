/*
 * Converts V3.4 weekly-timer settings into the V7.19 object tree. ConvertItem copies the top-level
 * flag and rebuilds the per-day setting list through ConvertList. It hands the lunch-time and
 * overtime parts to ConvertLunchTime and ConvertOverTime, which fill the existing destination
 * objects when present and create them otherwise. Permission flags are copied straight into the
 * destination's existing Permission object. Every time value is copied field by field: Enable,
 * GmtDirection, Hour and Minute.
 */
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V34toV719.Admin
{
    /// <summary>
    /// 週間タイマー情報
    /// </summary>
    public class CWeeklyTimer
    {
        #region メソッド

        /// <summary>
        /// CWeeklyTimer変換処理。
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <param name="dest">変換先オブジェクト</param>
        /// <returns>作成したCWeeklyTimerオブジェクト</returns>
        public static DataObjectV719.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DataObjectV719.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV719.Device.AdminSetting.Permanent.CWeeklyTimer();
            }

            {
                DataObjectV719.Device.AdminSetting.Permanent.CWeeklyTimer withBlock = dest;
                withBlock.IsEnable = source.IsEnable;
                // The destination list is always replaced, never merged. An empty source gives a
                // new empty collection, which matches what ConvertList returns for zero items.
                if (source.WeeklyTimerSettingList.Count == 0)
                {
                    withBlock.WeeklyTimerSettingList = new CWeeklyTimerSettingCollection();
                }
                else
                {
                    withBlock.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
                }
                { var refLunchTime = withBlock.LunchTime; withBlock.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); withBlock.LunchTime = refLunchTime; }
                { var refOverTime = withBlock.OverTime; withBlock.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); withBlock.OverTime = refOverTime; }
                {
                    // Permission is written in place, so the destination must already hold a
                    // Permission object.
                    CPermission withBlock1 = withBlock.Permission;
                    withBlock1.FaxPrint = source.Permission.FaxPrint;
                    withBlock1.PcPrint = source.Permission.PcPrint;
                }
            }

            return dest;
        }

        /// <summary>
        /// CWeeklyTimerSettingCollection変換処理。
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <returns>作成したCWeeklyTimerSettingCollectionオブジェクト</returns>
        public static CWeeklyTimerSettingCollection ConvertList(DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            int i = 0;
            // A new collection is built on every call, with one new V7.19 setting per source item
            // in source order; for example, three source days give three settings at positions 0
            // to 2.
            CWeeklyTimerSettingCollection dest = new CWeeklyTimerSettingCollection();

            for (i = 0; i <= source.Count - 1; i++)
            {
                CWeeklyTimerSetting objWeeklyTimer = new CWeeklyTimerSetting();

                objWeeklyTimer.IsEnable = source[i].IsEnable;
                // Week is copied unchanged, and nothing ties it to the setting's position in the
                // list.
                objWeeklyTimer.Week = source[i].Week;
                 
                {
                    CWeeklyTimerSetting withBlock = objWeeklyTimer;
                    // OnTime and OffTime are filled inside the time objects that the new
                    // CWeeklyTimerSetting already holds, rather than replaced.
                    DataObjectV719.Device.Common.CCommonTimeAccessValue withBlock1 = withBlock.OnTime;
                    withBlock1.Enable = source[i].OnTime.Enable;
                    withBlock1.GmtDirection = source[i].OnTime.GmtDirection;
                    withBlock1.Hour = source[i].OnTime.Hour;
                    withBlock1.Minute = source[i].OnTime.Minute;
                }
                {
                    CWeeklyTimerSetting withBlock2 = objWeeklyTimer;
                    DataObjectV719.Device.Common.CCommonTimeAccessValue withBlock3 = withBlock2.OffTime;
                    withBlock3.Enable = source[i].OffTime.Enable;
                    withBlock3.GmtDirection = source[i].OffTime.GmtDirection;
                    withBlock3.Hour = source[i].OffTime.Hour;
                    withBlock3.Minute = source[i].OffTime.Minute;
                }

                dest.Add(objWeeklyTimer);
            }

            return dest;
        }

        /// <summary>
        /// CLunchTime変換処理。
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <param name="dest">変換先オブジェクト</param>
        /// <returns>作成したCLunchTimeオブジェクト</returns>
        public static DataObjectV719.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DataObjectV719.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // ConvertItem passes its current LunchTime here by ref and stores the result back, so
            // an existing object is updated in place and a null one is created. The return value
            // and the ref variable then refer to the same object.
            if (dest == null)
            {
                dest = new DataObjectV719.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            }

            {
                DataObjectV719.Device.AdminSetting.Permanent.Parameter.CLunchTime withBlock = dest;
                // The on and off times are written into the time objects the lunch-time setting
                // already holds, so the caller's other references to them see the new values.
                withBlock.IsEnable = source.IsEnable;
                {
                    DataObjectV719.Device.Common.CCommonTimeAccessValue withBlock1 = withBlock.OnTime;
                    withBlock1.Enable = source.OnTime.Enable;
                    withBlock1.GmtDirection = source.OnTime.GmtDirection;
                    withBlock1.Hour = source.OnTime.Hour;
                    withBlock1.Minute = source.OnTime.Minute;
                }
                {
                    DataObjectV719.Device.Common.CCommonTimeAccessValue withBlock2 = withBlock.OffTime;
                    withBlock2.Enable = source.OffTime.Enable;
                    withBlock2.GmtDirection = source.OffTime.GmtDirection;
                    withBlock2.Hour = source.OffTime.Hour;
                    withBlock2.Minute = source.OffTime.Minute;
                }
            }

            return dest;
        }

        /// <summary>
        /// COverTime変換処理。
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <param name="dest">変換先オブジェクト</param>
        /// <returns>作成したCOverTimeオブジェクト</returns>
        public static DataObjectV719.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DataObjectV719.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            // ConvertItem uses the same by-ref pattern here for OverTime: an existing object is
            // filled in place, and a new one is made only for null.
            if (dest == null)
            {
                dest = new DataObjectV719.Device.AdminSetting.Permanent.Parameter.COverTime();
            }

            {
                DataObjectV719.Device.AdminSetting.Permanent.Parameter.COverTime withBlock = dest;
                withBlock.IsEnable = source.IsEnable;
                // The password is copied as it stands, with its enable flag beside it, and nothing
                // here checks or transforms it.
                withBlock.Password = source.Password;
                withBlock.IsPasswordEnable = source.IsPasswordEnable;
            }

            return dest;
        }

        #endregion
    }
}
