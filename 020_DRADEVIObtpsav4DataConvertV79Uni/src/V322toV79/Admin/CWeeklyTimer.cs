/*
 * Converts V322 weekly timer settings into the V79 model. ConvertItem fills an existing or new
 * dest. It copies the enable flag and swaps in a freshly built per-day settings list from
 * ConvertList. It then converts lunch time and overtime through their own helpers, which reuse the
 * dest sub-objects, and finally copies the two permission flags. The time helpers write into
 * time-value objects that already exist on their targets.
 */
using V79LunchTime = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.CLunchTime;
using V79OverTime = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.COverTime;
using V79WeeklyTimer = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer;
using V79WeeklyTimerSetting = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting;
using V79WeeklyTimerSettingCollection = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection;
using V79Permission = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.CPermission;
using V79CommonTimeAccessValue = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CCommonTimeAccessValue;
using V79NWFilterRejection = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.Parameter.CRejection;
using V79NWFilterAdmission = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.Parameter.CAdmission;
using V79NWFilterAddressRange = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.Parameter.CFilteringAddressRange;
using V79IPFilter = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.CIPFiltering;
using V322LunchTime = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime;
using V322OverTime = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime;
using V322WeeklyTimer = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer;
using V322WeeklyTimerSetting = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting;
using V322WeeklyTimerSettingCollection = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection;
using V322NWFilterRejection = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CRejection;
using V322NWFilterAdmission = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CAdmission;
using V322NWFilterAddressRange = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange;
using V322IPFilter = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering;



namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V322toV79.Admin
{
    public class CWeeklyTimer
    {
        //# <summary>
        //# 週間タイマー情報変換
        //# </summary>
        //# <param name="source">元情報</param>
        //# <param name="dest">先情報</param>
        //# <returns>先情報</returns>
        public static V79WeeklyTimer ConvertItem(V322WeeklyTimer source, ref V79WeeklyTimer dest)
        {
            // A null dest is replaced by a new timer, which reaches the caller through ref.
            if (dest == null)
            {
                dest = new V79WeeklyTimer();
            }
            V79WeeklyTimer input = dest;

            input.IsEnable = source.IsEnable;
            // Both branches install a new collection, so whatever list dest held before is thrown
            // away, unlike the IP filtering converter, which appends. An empty source simply
            // yields an empty new list without calling ConvertList.
            if (source.WeeklyTimerSettingList.Count==0)
            {
                input.WeeklyTimerSettingList = new V79WeeklyTimerSettingCollection();
            }
            else
            {
                input.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
            }
            { var refLunchTime = dest.LunchTime; input.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); dest.LunchTime = refLunchTime; }
            { var refOverTime = dest.OverTime; input.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); dest.OverTime = refOverTime; }
            //パーミッション判定コピー
            V79Permission inputPermission = input.Permission;
            // The Permission object on dest is reused, and only FaxPrint and PcPrint are taken
            // from the source.
            inputPermission.FaxPrint = source.Permission.FaxPrint;
            inputPermission.PcPrint = source.Permission.PcPrint;

            return dest;
        }
        /// <summary>
        /// Each source setting becomes a newly created V79 setting, in the same order. Example:
        /// seven source days give seven settings with Week copied as is; duplicate Week values are
        /// not checked. The new setting's OnTime and OffTime objects are written into, so they must
        /// be created by its constructor.
        /// </summary>
        public static V79WeeklyTimerSettingCollection ConvertList(V322WeeklyTimerSettingCollection source)
        {
            int count = 0;
            V79WeeklyTimerSettingCollection result = new V79WeeklyTimerSettingCollection();
            // The Count - 1 inclusive bound means an empty source gives an empty result.
            int count9 = source.Count - 1;
            for (count = 0; count <= count9; count += 1)
            {
                V79WeeklyTimerSetting objDest = new V79WeeklyTimerSetting();
                objDest.IsEnable = source[count].IsEnable;
                objDest.Week = source[count].Week;
                // input and objDest name the same object; OnTime is read through one and OffTime
                // through the other.
                V79WeeklyTimerSetting input = objDest;
                V79CommonTimeAccessValue input2 = objDest.OnTime;
                input2.Enable = source[count].OnTime.Enable;
                input2.GmtDirection = source[count].OnTime.GmtDirection;
                input2.Hour = source[count].OnTime.Hour;
                input2.Minute = source[count].OnTime.Minute;
                V79CommonTimeAccessValue input3 = input.OffTime;
                input3.Enable = source[count].OffTime.Enable;
                input3.GmtDirection = source[count].OffTime.GmtDirection;
                input3.Hour = source[count].OffTime.Hour;
                input3.Minute = source[count].OffTime.Minute;
                result.Add(objDest);
            }
            return result;
        }

        /// <summary>
        /// A null dest is replaced and handed back through ref. The OnTime and OffTime objects
        /// already on dest are filled in, not replaced. GmtDirection, Hour and Minute are copied
        /// with no range check.
        /// </summary>
        public static V79LunchTime ConvertLunchTime(V322LunchTime source, ref V79LunchTime dest)
        {
            if (dest == null)
            {
                dest = new V79LunchTime();
            }
            V79LunchTime input = dest;
            input.IsEnable = source.IsEnable;
            V79CommonTimeAccessValue input2 = input.OnTime;
            input2.Enable = source.OnTime.Enable;
            input2.GmtDirection = source.OnTime.GmtDirection;
            input2.Hour = source.OnTime.Hour;
            input2.Minute = source.OnTime.Minute;
            V79CommonTimeAccessValue input3 = input.OffTime;
            input3.Enable = source.OffTime.Enable;
            input3.GmtDirection = source.OffTime.GmtDirection;
            input3.Hour = source.OffTime.Hour;
            input3.Minute = source.OffTime.Minute;
            return dest;
        }

        /// <summary>
        /// A null dest is replaced and handed back through ref. The overtime password is copied as
        /// a plain value together with its enable flag.
        /// </summary>
        public static V79OverTime ConvertOverTime(V322OverTime source, ref V79OverTime dest)
        {
            if (dest == null)
            {
                dest = new V79OverTime();
            }
            V79OverTime input = dest;
            input.IsEnable = source.IsEnable;
            input.Password = source.Password;
            input.IsPasswordEnable = source.IsPasswordEnable;
            return dest;
        }

    }
}
