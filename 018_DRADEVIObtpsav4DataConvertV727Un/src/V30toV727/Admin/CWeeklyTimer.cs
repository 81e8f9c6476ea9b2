// Written from the V30toV722 copy of this class in DataConvertV722 (017), read as V7.27.
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V30toV727.Common;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V30toV727.Admin
{
    /// <summary>
    /// CWeeklyTimerを変換するクラス
    /// </summary>
    public class CWeeklyTimer
    {
        #region 共通メソッド
        /// <summary>
        /// CWeeklyTimerを変換する
        /// </summary>
        /// <param name="source">V3変換</param>
        /// <param name="dest">V4変換</param>
        public static DataObjectV727.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DataObjectV727.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // When the caller passes null, a new V727 object is created and stored back through
            // the ref parameter. The caller's variable and the return value then refer to the same
            // object. A non-null dest is updated in place, so any field this method does not
            // assign keeps its earlier value.
            if (dest == null)
            {
                dest = new DataObjectV727.Device.AdminSetting.Permanent.CWeeklyTimer();
            }

            // This local and dest are one object, so every write below goes into the object that
            // is returned at the end.
            DataObjectV727.Device.AdminSetting.Permanent.CWeeklyTimer v4AdminWeeklyTimer = dest;

            //ウィクリータイマー有効[ON/OFF]
            v4AdminWeeklyTimer.IsEnable = source.IsEnable;

            //ウィクリータイマー設定情報
            // Listの件数が0件の場合
            if (source.WeeklyTimerSettingList.Count == 0)
            {
                // ウィクリータイマー設定情報を作成
                v4AdminWeeklyTimer.WeeklyTimerSettingList = new DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();
            }
            // Listの件数が0以上の場合
            else
            {
                // ウィクリータイマー設定情報を変換
                v4AdminWeeklyTimer.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
            }

            //昼休みタイマー
            { var refLunchTime = v4AdminWeeklyTimer.LunchTime; v4AdminWeeklyTimer.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); v4AdminWeeklyTimer.LunchTime = refLunchTime; }

            //残業モード
            { var refOverTime = v4AdminWeeklyTimer.OverTime; v4AdminWeeklyTimer.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); v4AdminWeeklyTimer.OverTime = refOverTime; }

            //タイマー機器
            DataObjectV727.Device.AdminSetting.Permanent.Parameter.CPermission v4AdminPermission = v4AdminWeeklyTimer.Permission;
            // Permission is not replaced with a new object. Its two print flags are written into
            // the instance dest already holds, so the code depends on that instance being
            // non-null, and any other field on it is left as it was.
            v4AdminPermission.FaxPrint = source.Permission.FaxPrint;
            // Only FaxPrint and PcPrint are carried over from the source permission.
            v4AdminPermission.PcPrint = source.Permission.PcPrint;

            // This is the same reference that was written into the ref parameter, so callers can
            // use either one.
            return dest;
        }

        #region 個別メソッド

        /// <summary>
        /// ウィクリータイマー設定情報を変換する
        /// </summary>
        /// <param name="sourceList">ウィクリータイマー設定情報(V3)</param>
        public static DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
        {
            // The loop bound is Count - 1, so an empty source gives an empty collection: with
            // Count 0 the test 0 <= -1 is false at once.
            int dLoop = 0;
            DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection destList = new DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection();
            DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting destWeeklyTimerSetting;

            // V3のコレクションのカウント文だけ変換する
            for (dLoop = 0; dLoop <= sourceList.Count - 1; dLoop++)
            {
                // A new setting is created for each entry, so no two elements of destList share an
                // instance. Its OnTime and OffTime are filled field by field on the objects the
                // new setting already carries.
                destWeeklyTimerSetting = new DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting();
                destWeeklyTimerSetting.IsEnable = sourceList[dLoop].IsEnable;
                destWeeklyTimerSetting.Week = sourceList[dLoop].Week;

                //ON時間 (V3の中身を渡す)
                #region ON時間変換
                DataObjectV727.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting v4AdminWeeklyTimerSetting = destWeeklyTimerSetting;
                // OnTime is not reassigned. Enable, GmtDirection, Hour and Minute are overwritten
                // on the instance the new setting holds, and the code depends on that instance
                // being non-null.
                DataObjectV727.Device.Common.CCommonTimeAccessValue destCCommonTimeAccessValue = destWeeklyTimerSetting.OnTime;
                destCCommonTimeAccessValue.Enable = sourceList[dLoop].OnTime.Enable;
                destCCommonTimeAccessValue.GmtDirection = sourceList[dLoop].OnTime.GmtDirection;
                destCCommonTimeAccessValue.Hour = sourceList[dLoop].OnTime.Hour;
                destCCommonTimeAccessValue.Minute = sourceList[dLoop].OnTime.Minute;
                #endregion

                //OFF時間 (V3の中身を渡す)
                #region OFF時間変換
                DataObjectV727.Device.Common.CCommonTimeAccessValue v4CommonIndex = v4AdminWeeklyTimerSetting.OffTime;
                // v4AdminWeeklyTimerSetting is the same object as destWeeklyTimerSetting, so this
                // is that entry's OffTime. It is filled the same way as OnTime.
                v4CommonIndex.Enable = sourceList[dLoop].OffTime.Enable;
                v4CommonIndex.GmtDirection = sourceList[dLoop].OffTime.GmtDirection;
                v4CommonIndex.Hour = sourceList[dLoop].OffTime.Hour;
                v4CommonIndex.Minute = sourceList[dLoop].OffTime.Minute;
                #endregion

                // Entries are appended in source order, so index n of the result matches index n
                // of sourceList. For example, a source with 3 entries gives a result with 3
                // entries in the same order.
                destList.Add(destWeeklyTimerSetting);
            }

            // A new collection is returned on every call, and sourceList itself is never modified.
            return destList;

        }

        /// <summary>
        /// 昼休みタイマー設定 を変換する
        /// </summary>
        /// <param name="source">昼休みタイマー設定 (V3)</param>
        /// <param name="dest">昼休みタイマー設定 (V4)</param>
        public static DataObjectV727.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DataObjectV727.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // The same null handling as ConvertItem applies. ConvertItem passes dest's current
            // LunchTime, so an existing object is updated in place and a missing one is created.
            if (dest == null)
            {
                dest = new DataObjectV727.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            }

            // The alias is the object that is returned, so the writes below land in dest.
            DataObjectV727.Device.AdminSetting.Permanent.Parameter.CLunchTime v4AdminWeeklyLunchTime = dest;

            //昼休みタイマー有効 [ON/OFF]
            v4AdminWeeklyLunchTime.IsEnable = source.IsEnable;

            //ON時刻(V3の中身を渡す)
            #region ON時刻(V4)変換
            DataObjectV727.Device.Common.CCommonTimeAccessValue destCCommonTimeAccessValue = v4AdminWeeklyLunchTime.OnTime;
            // OnTime and OffTime are written into the existing instances that the lunch-time
            // object holds. Only their four time fields are set.
            destCCommonTimeAccessValue.Enable = source.OnTime.Enable;
            destCCommonTimeAccessValue.GmtDirection = source.OnTime.GmtDirection;
            destCCommonTimeAccessValue.Hour = source.OnTime.Hour;
            destCCommonTimeAccessValue.Minute = source.OnTime.Minute;
            #endregion

            //OFF時刻(V3の中身を渡す)
            #region OFF時刻(V4)変換
            DataObjectV727.Device.Common.CCommonTimeAccessValue v4CommonIndex = v4AdminWeeklyLunchTime.OffTime;
            v4CommonIndex.Enable = source.OffTime.Enable;
            v4CommonIndex.GmtDirection = source.OffTime.GmtDirection;
            v4CommonIndex.Hour = source.OffTime.Hour;
            v4CommonIndex.Minute = source.OffTime.Minute;
            #endregion

            // The same reference as the ref parameter is returned, so ConvertItem's reassignment
            // of LunchTime stores this object.
            return dest;
        }
        /// <summary>
        /// 残業モード設定 を変換する
        /// </summary>
        /// <param name="source">残業モード設定 (V3)</param>
        /// <param name="dest">残業モード設定 (V4)</param>
        public static DataObjectV727.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DataObjectV727.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            // A null dest gets a new COverTime. Otherwise dest is updated in place, the same way
            // as for LunchTime.
            if (dest == null)
            {
                dest = new DataObjectV727.Device.AdminSetting.Permanent.Parameter.COverTime();
            }

            DataObjectV727.Device.AdminSetting.Permanent.Parameter.COverTime v4AdminWeeklyOvertime = dest;

            //残業モード有効 [有効/無効]
            v4AdminWeeklyOvertime.IsEnable = source.IsEnable;

            //残業モードパスワード
            v4AdminWeeklyOvertime.Password = source.Password;

            //残業モードパスワード有効/無効
            v4AdminWeeklyOvertime.IsPasswordEnable = source.IsPasswordEnable;

            // The returned object is dest itself, after IsEnable, Password and IsPasswordEnable
            // have been copied from the source.
            return dest;
        }
        #endregion
        #endregion
    }
}
