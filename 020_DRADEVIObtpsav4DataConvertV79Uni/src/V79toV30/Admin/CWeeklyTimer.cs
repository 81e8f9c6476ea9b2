/*
 * Converts V79 weekly timer settings into V30 ones. ConvertItem copies the enable flag and
 * replaces the setting list through ConvertList. It then passes dest's existing lunch-time and
 * overtime objects to ConvertLunchTime and ConvertOverTime to be filled, and copies two print
 * permissions. The time converters create a target only when given null, so when dest already
 * holds those sub-objects, the converted values land in them.
 */
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV30.Admin
{
    public class CWeeklyTimer
    {
        #region "Methods"

        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem( DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer();
            }


            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer _Dest = dest; 
            _Dest.IsEnable = source.IsEnable;

            // Both branches give dest a new collection, so any settings dest held before are
            // dropped; an empty source yields an empty list without calling ConvertList.
            if (source.WeeklyTimerSettingList.Count == 0)
            {
                _Dest.WeeklyTimerSettingList = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();
            }
            else
            {
                _Dest.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
            }

            // The current sub-objects are passed by ref so the converters fill them in place; a
            // null one is replaced by a new instance, which the assignments below store back into
            // dest.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime _TempLunch = _Dest.LunchTime;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime _TempOver = _Dest.OverTime;

            _Dest.LunchTime = ConvertLunchTime(source.LunchTime, ref _TempLunch);   
            _Dest.OverTime = ConvertOverTime(source.OverTime, ref _TempOver);

            // Only FaxPrint and PcPrint are carried over; other Permission members keep what dest
            // already had.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CPermission _Permission = _Dest.Permission; 
            _Permission.FaxPrint = source.Permission.FaxPrint;
            _Permission.PcPrint = source.Permission.PcPrint;

            return dest; 
        }
        /// <summary>
        /// Builds a new V30 list with one new setting for each source entry, in source order.
        /// </summary>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList( DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
        {
            int _Idx = 0;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection destList = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection(); 
            
            int _Last = sourceList.Count - 1;
            _Idx = 0;
            while (_Idx <= _Last)
            {
                CWeeklyTimerSetting _TempWeekly = new CWeeklyTimerSetting();
                _TempWeekly.IsEnable = sourceList[_Idx].IsEnable;
                _TempWeekly.Week = sourceList[_Idx].Week;
                // Refers to the same object as _TempWeekly, so the OffTime writes below land in
                // the setting that is added to destList.
                CWeeklyTimerSetting _TempWeeklyTwo = _TempWeekly;

                // The new setting's OnTime object is written through, so its constructor must
                // provide one; the four fields are copied unchanged, for example Hour 12 and
                // Minute 30 stay 12 and 30.
                DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CCommonTimeAccessValue _TempSetOn = _TempWeekly.OnTime; 
                _TempSetOn.Enable = sourceList[_Idx].OnTime.Enable;
                _TempSetOn.GmtDirection = sourceList[_Idx].OnTime.GmtDirection;
                _TempSetOn.Hour = sourceList[_Idx].OnTime.Hour;
                _TempSetOn.Minute = sourceList[_Idx].OnTime.Minute;

                DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CCommonTimeAccessValue _TempSetOff = _TempWeeklyTwo.OffTime; 
                _TempSetOff.Enable = sourceList[_Idx].OffTime.Enable;
                _TempSetOff.GmtDirection = sourceList[_Idx].OffTime.GmtDirection;
                _TempSetOff.Hour = sourceList[_Idx].OffTime.Hour;
                _TempSetOff.Minute = sourceList[_Idx].OffTime.Minute;

                destList.Add(_TempWeekly);
                _Idx = (_Idx + 1); 
            }
            return destList;
        }
        /// <summary>
        /// Writes through dest's existing OnTime and OffTime objects field by field, so those
        /// sub-objects must already exist; only the enable flag, direction, hour and minute are
        /// copied.
        /// </summary>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime( DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            }


            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime _Dest = dest; 
            _Dest.IsEnable = source.IsEnable;

            DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CCommonTimeAccessValue _TempSetVarOn = _Dest.OnTime;
            _TempSetVarOn.Enable = source.OnTime.Enable;
            _TempSetVarOn.GmtDirection = source.OnTime.GmtDirection;
            _TempSetVarOn.Hour = source.OnTime.Hour;
            _TempSetVarOn.Minute = source.OnTime.Minute;

            DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CCommonTimeAccessValue _TempSetVarOff = _Dest.OffTime;
            _TempSetVarOff.Enable = source.OffTime.Enable;
            _TempSetVarOff.GmtDirection = source.OffTime.GmtDirection;
            _TempSetVarOff.Hour = source.OffTime.Hour;
            _TempSetVarOff.Minute = source.OffTime.Minute;
            
            return dest; 
        }
        /// <summary>
        /// Copies the enable flag, password and password-enable flag; the password is carried over
        /// unchanged.
        /// </summary>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime( DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime();
            }


            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime _Dest = dest; 
            _Dest.IsEnable = source.IsEnable;
            _Dest.Password = source.Password;
            _Dest.IsPasswordEnable = source.IsPasswordEnable;

            return dest; 
        }
        #endregion//method
    }
}
