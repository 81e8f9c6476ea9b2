/*
 * Converts weekly timer settings from V30 down to V20 by way of V23. It covers the timer object,
 * its setting collection, the lunch-time setting and the overtime setting. The three single-object
 * methods first store the V23 result in destWork. If the caller passed a null destination, they
 * then create an empty V20 one, and only after that do they call the V23toV20 converter.
 * ConvertList chains the two collection converters directly, with no destination to prepare.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV20.Admin
{
    /// <summary>
    /// 週間タイマーをV2.0の構造に変換する
    /// </summary>
    public class CWeeklyTimer
    {
        /// <summary>
        /// 週間タイマー情報をV2.0の構造に変換する
        /// </summary>
        /// <param name="source">週間タイマー情報(入力)</param>
        /// <param name="dest">週間タイマー情報(出力)</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // Null V23 slot passed by ref to the first hop; the chain continues with that hop's
            // return value, held in destWork.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer sourceWork = null;
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer destWork = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, ref sourceWork);
            // Makes sure the V23toV20 step always receives a non-null target; because dest is ref,
            // a newly created object also becomes visible to the caller.
            if (dest == null) dest = new DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer();
            // destWork and a non-null dest are both ready before this call, so this step never
            // sees a null destination.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(destWork, ref dest);
        }

        /// <summary>
        /// 週間タイマー設定測コレクションをV2.0の構造に変換する
        /// </summary>
        /// <param name="sourceList">週間タイマー設定測コレクション(入力)</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
        {
            // The V30 collection goes to V23 and then straight to V20; the new V20 collection
            // comes back as the return value.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList));
        }

        /// <summary>
        /// 昼休み時間クラスをV2.0の構造に変換する
        /// </summary>
        /// <param name="source">昼休み時間クラス(入力)</param>
        /// <param name="dest">昼休み時間クラス(出力)</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // Null V23 slot for the ref parameter of the first hop; the converted lunch time is
            // taken from the return value.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime sourceWork = null;
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime destWork = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, ref sourceWork);
            // Same guard as in ConvertItem: a caller passing null gets a new V20 lunch-time object
            // through ref dest.
            if (dest == null) dest = new DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(destWork, ref dest);
        }

        /// <summary>
        /// 残業モードクラスをV2.0の構造に変換する
        /// </summary>
        /// <param name="source">残業モードクラス(入力)</param>
        /// <param name="dest">残業モードクラス(出力)</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            // Null V23 slot for the ref parameter of the first hop; the converted overtime setting
            // is taken from the return value.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime sourceWork = null;
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime destWork = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, ref sourceWork);
            // Same guard as in ConvertItem: a null dest is replaced by a new V20 overtime object
            // before the final step runs.
            if (dest == null) dest = new DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime();
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(destWork, ref dest);
        }
    }
}
