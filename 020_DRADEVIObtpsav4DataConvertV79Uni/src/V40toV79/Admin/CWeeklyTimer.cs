/*
 * Converts V40 weekly power-timer settings to V79. ConvertItem copies the enable flag and print
 * permissions and rebuilds the per-day timer list with ConvertList. It fills the lunch-time and
 * overtime parts through ConvertLunchTime and ConvertOverTime, each of which fills an object
 * passed by ref or creates one when that object is null. All values, including times and the
 * overtime password, are copied without checks.
 */
using DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter;
using DataObjectV40Permanent = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent;
using DataObjectV79Permanent =  DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V40toV79.Admin
{
    public class CWeeklyTimer
    {
        /// <summary>
        /// 管理者設定/一時解除/プログラム実行モードメニュー/ウィークリータイマーモード変更の変換処理
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(
            DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            //変換先がNULLだったら生成する
            if (dest == null) { dest = new DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer(); }

            dest.IsEnable = source.IsEnable;

            // Both branches put a brand-new collection on dest, so any entries previously on dest
            // are discarded; with an empty source the result is an empty list either way.
            if (source.WeeklyTimerSettingList.Count == 0)
            {
                dest.WeeklyTimerSettingList = new DataObjectV79Permanent.Parameter.CWeeklyTimerSettingCollection();
            }
            else
            {
                //ウィークリータイマー一覧
                dest.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
            }

            //昼休み
            { var refLunchTime = dest.LunchTime; dest.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); dest.LunchTime = refLunchTime; }

            //残業
            { var refOverTime = dest.OverTime; dest.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); dest.OverTime = refOverTime; }

            //実行許可
            var destPermission = dest.Permission;
            // Permission is not created here and must already exist on dest; only the fax and PC
            // print flags are carried over.
            destPermission.FaxPrint = source.Permission.FaxPrint;
            destPermission.PcPrint = source.Permission.PcPrint;

            return dest;
        }

        //DS:WeeklyTimerSettingList -> OK:WeeklyTimerSettingList
        public static DataObjectV79Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(
            DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            int i = 0;  //ループカウント用
            var destList = new DataObjectV79Permanent.Parameter.CWeeklyTimerSettingCollection();

            for (i = 0; i <= source.Count - 1; i++)
            {
                // Each source entry yields a new setting, in source order; OnTime and OffTime are
                // read from that new object and must already be non-null on it.
                var destItem = new DataObjectV79Permanent.Parameter.CWeeklyTimerSetting();
                //有効無効
                destItem.IsEnable = source[i].IsEnable;
                //曜日
                destItem.Week = source[i].Week;
                //電源ON/OFFスケジュール ONタイマー
                var destOntime = destItem.OnTime;
                destOntime.Enable = source[i].OnTime.Enable;  //有効無効
                // GmtDirection, Hour and Minute pass through unchanged, so an on time of 7:30 in
                // V40 is 7:30 in V79; no time-zone adjustment is made.
                destOntime.GmtDirection = source[i].OnTime.GmtDirection;  //GTM指定
                destOntime.Hour = source[i].OnTime.Hour;  //時
                destOntime.Minute =source[i].OnTime.Minute;  //分
                //電源ON/OFFスケジュール OFFタイマー
                var destOfftime = destItem.OffTime;
                destOfftime.Enable = source[i].OffTime.Enable;  //有効無効
                destOfftime.GmtDirection = source[i].OffTime.GmtDirection; //GTM指定
                destOfftime.Hour = source[i].OffTime.Hour;  //時
                destOfftime.Minute = source[i].OffTime.Minute;  //分

                destList.Add(destItem);
            }

            // An empty source gives an empty collection; a null source throws at source.Count.
            return destList;
        }

        //DS:LunchTime -> OK:LunchTime
        public static DataObjectV79Permanent.Parameter.CLunchTime
            ConvertLunchTime(DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DataObjectV79.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // When ConvertItem calls this, dest is the LunchTime object already on its
            // destination. If that is null, a new one is made here and ConvertItem writes it back.
            // The object is filled in place and also returned.
            if (dest == null){ dest = new DataObjectV79.Device.AdminSetting.Permanent.Parameter.CLunchTime(); }
            //有効無効
            dest.IsEnable = source.IsEnable;
            //電源ON
            var destOntime = dest.OnTime;
            // OnTime and OffTime are not created here, so both must already exist on dest and on
            // source.
            destOntime.Enable = source.OnTime.Enable;
            destOntime.GmtDirection = source.OnTime.GmtDirection;
            destOntime.Hour = source.OnTime.Hour;
            destOntime.Minute = source.OnTime.Minute;
            //電源OFF
            var destOfftime = dest.OffTime;
            destOfftime.Enable = source.OffTime.Enable;
            destOfftime.GmtDirection = source.OffTime.GmtDirection;
            destOfftime.Hour = source.OffTime.Hour;
            destOfftime.Minute = source.OffTime.Minute;

            return dest;
        }

        //DS:OverTime -> OK:OverTime
        public static DataObjectV79Permanent.Parameter.COverTime
            ConvertOverTime(DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DataObjectV79.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            if (dest == null) { dest = new DataObjectV79.Device.AdminSetting.Permanent.Parameter.COverTime(); }
            
            dest.IsEnable = source.IsEnable;
            // The overtime password is copied as-is together with its enable flag; neither value
            // is checked against the other.
            dest.Password = source.Password;
            dest.IsPasswordEnable = source.IsPasswordEnable;

            return dest;
        }  
    }
}
