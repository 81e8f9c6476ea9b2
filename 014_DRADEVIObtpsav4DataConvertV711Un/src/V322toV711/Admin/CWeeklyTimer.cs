/*
 * Converts V3.2.2 weekly timer settings into V7.1.1 ones. ConvertItem fills a destination timer,
 * creating one when none is given. It hands the per-day schedule list to ConvertList and the lunch
 * break and overtime parts to ConvertLunchTime and ConvertOverTime. Those two fill the
 * destination's current sub-objects, or create new ones when they are null.
 */
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Permanent.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;
using DestWeeklyTimer = DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Permanent.CWeeklyTimer;
using SourcePermanent = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Admin
{
    /// <summary>
    /// 週間タイマ設定クラス
    /// </summary>
    public class CWeeklyTimer
    {
        /// <summary>
        /// バージョン間で違うデータをコンバート
        /// </summary>
        /// <param name="source">コンバート元データ</param>
        /// <param name="dest">コンバート後データ</param>
        /// <returns>コンバート後データ</returns>
        public static DestWeeklyTimer ConvertItem(SourcePermanent.CWeeklyTimer source, ref DestWeeklyTimer dest)
        {
            if (dest == null)
            {
                dest = new DestWeeklyTimer();
            }

            DestWeeklyTimer dataDest = dest;

            dataDest.IsEnable = source.IsEnable;

            // 新規登録の場合に週間タイマ設定のコレクションありだと動かない
            if (source.WeeklyTimerSettingList.Count == 0)
            {
                // An empty source list yields a new empty collection, discarding whatever list the
                // destination held before.
                dataDest.WeeklyTimerSettingList = new CWeeklyTimerSettingCollection();
            }
            else
            {
                // A non-empty source list also replaces the destination list as a whole with a
                // newly built one in source order, so earlier destination entries are not kept.
                dataDest.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
            }
            { var refLunchTime = dataDest.LunchTime; dataDest.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); dataDest.LunchTime = refLunchTime; }
            { var refOverTime = dataDest.OverTime; dataDest.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); dataDest.OverTime = refOverTime; }

            // The lunch time and overtime blocks above read the destination's current sub-object
            // into a local. The converter fills it, or creates it when it is null, and the result
            // is stored back. Only the fax print and PC print permissions are carried over here.
            CPermission dataDestDestPermission = dataDest.Permission;
            dataDestDestPermission.FaxPrint = source.Permission.FaxPrint;
            dataDestDestPermission.PcPrint = source.Permission.PcPrint;

            return dest;
        }

        /// <summary>
        /// 週間タイマ設定リストをコンバート
        /// </summary>
        /// <param name="source">コンバート元</param>
        /// <returns>コンバート後データ</returns>
        public static CWeeklyTimerSettingCollection ConvertList(SourcePermanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            int i = 0;
            CWeeklyTimerSettingCollection dest = new CWeeklyTimerSettingCollection();

            // Every source entry, enabled or not, becomes a new destination setting. An empty
            // source gives an empty collection.
            for (i = 0; i <= source.Count - 1; i++)
            {
                CWeeklyTimerSetting dataDest = new CWeeklyTimerSetting();

                dataDest.IsEnable = source[i].IsEnable;
                dataDest.Week = source[i].Week;

                // dataDestDest refers to the same setting as dataDest, so the OffTime written
                // through it lands on the entry added below.
                CWeeklyTimerSetting dataDestDest = dataDest; //V203

                // Each time value keeps its enable switch, GMT direction, hour and minute, with no
                // range check on hour or minute.
                CCommonTimeAccessValue dataDestDestOnTime = dataDest.OnTime; //V30r
                dataDestDestOnTime.Enable = source[i].OnTime.Enable;
                dataDestDestOnTime.GmtDirection = source[i].OnTime.GmtDirection;
                dataDestDestOnTime.Hour = source[i].OnTime.Hour;
                dataDestDestOnTime.Minute = source[i].OnTime.Minute;

                CCommonTimeAccessValue dataDestDestOffTime = dataDestDest.OffTime; //V30r
                dataDestDestOffTime.Enable = source[i].OffTime.Enable;
                dataDestDestOffTime.GmtDirection = source[i].OffTime.GmtDirection;
                dataDestDestOffTime.Hour = source[i].OffTime.Hour;
                dataDestDestOffTime.Minute = source[i].OffTime.Minute;

                dest.Add(dataDest);
            }
            return dest;
        }

        /// <summary>
        /// 昼休み時間設定をコンバート
        /// </summary>
        /// <param name="source">コンバート元</param>
        /// <param name="dest">コンバート先</param>
        /// <returns>コンバート後データ</returns>
        public static CLunchTime ConvertLunchTime(SourcePermanent.Parameter.CLunchTime source, ref CLunchTime dest)
        {
            // As in ConvertOverTime, a null dest gets a new object that reaches the caller through
            // ref. Otherwise the given object is updated in place and returned.
            if (dest == null)
            {
                dest = new CLunchTime();
            }

            CLunchTime dataDest = dest;

            dataDest.IsEnable = source.IsEnable;

            CCommonTimeAccessValue dataDestOnTime = dataDest.OnTime;
            dataDestOnTime.Enable = source.OnTime.Enable;
            dataDestOnTime.GmtDirection = source.OnTime.GmtDirection;
            dataDestOnTime.Hour = source.OnTime.Hour;
            dataDestOnTime.Minute = source.OnTime.Minute;

            CCommonTimeAccessValue dataDestOffTime = dataDest.OffTime;
            dataDestOffTime.Enable = source.OffTime.Enable;
            dataDestOffTime.GmtDirection = source.OffTime.GmtDirection;
            dataDestOffTime.Hour = source.OffTime.Hour;
            dataDestOffTime.Minute = source.OffTime.Minute;

            return dest;
        }

        /// <summary>
        /// 時間延長設定をコンバート
        /// </summary>
        /// <param name="source">コンバート元</param>
        /// <param name="dest">コンバート先</param>
        /// <returns>コンバート後データ</returns>
        public static COverTime ConvertOverTime(SourcePermanent.Parameter.COverTime source, ref COverTime dest)
        {
            if (dest == null)
            {
                dest = new COverTime();
            }

            COverTime dataDest = dest;

            dataDest.IsEnable = source.IsEnable;
            // The overtime password is carried over together with the switch that says whether it
            // is in force.
            dataDest.Password = source.Password;
            dataDest.IsPasswordEnable = source.IsPasswordEnable;

            return dest;
        }
    }
}
