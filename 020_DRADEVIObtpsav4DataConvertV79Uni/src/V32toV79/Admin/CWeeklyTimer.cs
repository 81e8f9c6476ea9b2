/*
 * Converts a weekly power timer setting from the V32 data object to the V79 one. ConvertItem
 * copies the enable flag and rebuilds the weekly schedule list through ConvertList. It hands the
 * lunch-time and overtime parts to ConvertLunchTime and ConvertOverTime, which each fill an
 * existing target object or create one when given null. The fax and PC print permission flags are
 * copied last. Each method returns the object it filled, so callers can use either the return
 * value or the ref argument.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V32toV79.Admin
{
    public class CWeeklyTimer
    {
        #region ConvertItem
        /// <summary>
        /// アイテム単位で CWeeklyTimer -> CWeeklyTimer 変換を行います
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer
           ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer source,
           ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {

            // A null target is replaced by a new instance, which the caller also sees through the
            // ref parameter.
            if (dest == null) { dest = new DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer(); }

            DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer cWT = dest;
            cWT.IsEnable = source.IsEnable;
            // The target's schedule list is always replaced, never merged. An empty source gives a
            // new empty collection, a non-empty one gives the collection built by ConvertList, and
            // the target no longer refers to whatever list it held before.
            if(source.WeeklyTimerSettingList.Count == 0)
                cWT.WeeklyTimerSettingList = new DataObjectV79.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();
            else
                cWT.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
            { var refLunchTime = cWT.LunchTime; cWT.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); cWT.LunchTime = refLunchTime; }
            { var refOverTime = cWT.OverTime; cWT.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); cWT.OverTime = refOverTime; }

            // Permission is taken from the target as it stands and written to in place; FaxPrint
            // and PcPrint are the only values carried over.
            DataObjectV79.Device.AdminSetting.Permanent.Parameter.CPermission dP = cWT.Permission;
            dP.FaxPrint = source.Permission.FaxPrint;
            dP.PcPrint = source.Permission.PcPrint;

            return dest;
        }

        /// <summary>
        /// 各アイテムのコピーをおこないます
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV79.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ConvertList(DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            int i = 0;
            DataObjectV79.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection dest
                = new DataObjectV79.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();

            // Builds a fresh collection of the same length and order as the source, so index i in
            // the result matches index i in the source; an empty source gives an empty collection.
            for (i = 0; i <= source.Count - 1; i++)
            {
                DataObjectV79.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting wTS = new DataObjectV79.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting();

                wTS.IsEnable = source[i].IsEnable;
                wTS.Week = source[i].Week;

                DataObjectV79.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting dWT = wTS;

                // OnTime and OffTime are read from the newly created setting and filled in place.
                // Each copies the same four values (Enable, GmtDirection, Hour, Minute) with no
                // conversion between time zones.
                DataObjectV79.Device.Common.CCommonTimeAccessValue dWTOn = dWT.OnTime;
                dWTOn.Enable = source[i].OnTime.Enable;
                dWTOn.GmtDirection = source[i].OnTime.GmtDirection;
                dWTOn.Hour = source[i].OnTime.Hour;
                dWTOn.Minute = source[i].OnTime.Minute;

                DataObjectV79.Device.Common.CCommonTimeAccessValue dWTOff = dWT.OffTime;
                dWTOff.Enable = source[i].OffTime.Enable;
                dWTOff.GmtDirection = source[i].OffTime.GmtDirection;
                dWTOff.Hour = source[i].OffTime.Hour;
                dWTOff.Minute = source[i].OffTime.Minute;


                dest.Add(wTS);
            }

            return dest;
        }

        /// <summary>
        /// 各アイテムのコピーをおこないます
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DataObjectV79.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ConvertLunchTime(DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime source,
               ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {

            // When the caller supplies an object, its existing OnTime and OffTime children are
            // overwritten field by field rather than replaced.
            if (dest == null) { dest = new DataObjectV79.Device.AdminSetting.Permanent.Parameter.CLunchTime(); }

            DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.CLunchTime dLT = dest;
            dLT.IsEnable = source.IsEnable;

            //-----------------
            //     ON
            //-----------------
            DataObjectV79.Device.Common.CCommonTimeAccessValue dLTOn = dLT.OnTime;
            dLTOn.Enable = source.OnTime.Enable;
            dLTOn.GmtDirection = source.OnTime.GmtDirection;
            dLTOn.Hour = source.OnTime.Hour;
            dLTOn.Minute = source.OnTime.Minute;

            //-----------------
            //     OFF
            //-----------------
            DataObjectV79.Device.Common.CCommonTimeAccessValue dLTOff = dLT.OffTime;
            dLTOff.Enable = source.OffTime.Enable;
            dLTOff.GmtDirection = source.OffTime.GmtDirection;
            dLTOff.Hour = source.OffTime.Hour;
            dLTOff.Minute = source.OffTime.Minute;

            return dest;
        }

        /// <summary>
        /// 各アイテムのコピーをおこないます
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DataObjectV79.Device.AdminSetting.Permanent.Parameter.COverTime
        ConvertOverTime(DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime source,
               ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {

            // A null target gets a new instance; otherwise the caller's object keeps its identity
            // and only the three fields below change.
            if (dest == null) { dest = new DataObjectV79.Device.AdminSetting.Permanent.Parameter.COverTime(); }

            DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.COverTime dOT = dest;

            dOT.IsEnable = source.IsEnable;
            // The password is copied as stored in the source, together with the flag that switches
            // it on.
            dOT.Password = source.Password;
            dOT.IsPasswordEnable = source.IsPasswordEnable;

            return dest;
        }
        #endregion
    }
}
