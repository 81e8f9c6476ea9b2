/*
 * Converts weekly timer settings (automatic counter reset and energy-save recovery), their setting
 * lists, lunch time and overtime from V79 to V20. Each method passes the data through the V79→V30
 * and V30→V23 converters and then the V23→V20 converter. The three item methods make sure the
 * caller's dest exists before the last step. If dest is null, a new V20 object is created, and
 * because dest is passed by ref, the caller's variable then refers to it. The list method has no
 * destination and simply chains the three ConvertList steps.
 */
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter;
using DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV20.Admin
{
    /// <summary>
    /// カウンター自動リセット及びエネルギーセーブリカバリー設定情報を変換するクラス
    /// </summary>
    public class CWeeklyTimer
    {
        /// <summary>
        /// カウンター自動リセット及びエネルギーセーブリカバリー設定情報のデータを変換する（V79→V20）
        /// </summary>
        /// <param name="source">V79カウンター自動リセット及びエネルギーセーブリカバリー設定情報</param>
        /// <param name="dest">V20カウンター自動リセット及びエネルギーセーブリカバリー設定情報</param>
        /// <returns>V20カウンター自動リセット及びエネルギーセーブリカバリー設定情報</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.CWeeklyTimer source, ref global::DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            global::DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer twVar23 = null;
            global::DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer twVar30 = null;
            // The first two stages run before dest is examined. Their intermediate destinations
            // twVar30 and twVar23 start as null, and only the returned V23 object, twVar, is
            // carried on.
            global::DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer twVar = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(V79toV30.Admin.CWeeklyTimer.ConvertItem(source, ref twVar30), ref twVar23);
            // Creating dest here means the V23→V20 step always receives an existing object,
            // whether or not the caller supplied one.
            if (dest == null)
            {
                dest = new global::DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer();
            }
            // The value returned is whatever the V23→V20 converter returns after working with that
            // dest.
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(twVar, ref dest);
        }

        /// <summary>
        /// カウンター自動リセット及びエネルギーセーブリカバリー設定情報：リセット設定リスト・ウィークリータイマー（エネルギーセーブリカバリー）設定リストのデータを変換する（V79→V20）
        /// </summary>
        /// <param name="sourceList">V79カウンター自動リセット及びエネルギーセーブリカバリー設定情報：リセット設定リスト・ウィークリータイマー（エネルギーセーブリカバリー）設定リスト</param>
        /// <returns>V20カウンター自動リセット及びエネルギーセーブリカバリー設定情報：リセット設定リスト・ウィークリータイマー（エネルギーセーブリカバリー）設定リスト</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
        {
            // The whole list is converted one stage at a time, and the V20 collection returned is
            // the one produced by the last step.
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(V79toV30.Admin.CWeeklyTimer.ConvertList(sourceList)));
        }

        /// <summary>
        /// カウンター自動リセット及びエネルギーセーブリカバリー設定情報：昼休み時間のデータを変換する（V79→V20）
        /// </summary>
        /// <param name="source">V79カウンター自動リセット及びエネルギーセーブリカバリー設定情報：昼休み時間</param>
        /// <param name="dest">V20カウンター自動リセット及びエネルギーセーブリカバリー設定情報：昼休み時間</param>
        /// <returns>V20カウンター自動リセット及びエネルギーセーブリカバリー設定情報：昼休み時間</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref global::DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            global::DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime twVar23 = null;
            global::DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime twVar30 = null;
            // Lunch time follows the same order as ConvertItem: two stages into a V23 value, then
            // dest is created if null, then the final step.
            global::DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime twVar = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(V79toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref twVar30), ref twVar23);
            // If the caller passes null, the caller's variable ends up holding the newly created
            // CLunchTime, because dest is a ref parameter.
            if (dest == null)
            {
                dest = new global::DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            }
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(twVar, ref dest);
        }

        /// <summary>
        /// カウンター自動リセット及びエネルギーセーブリカバリー設定情報：延長時間のデータを変換する（V79→V20）
        /// </summary>
        /// <param name="source">V79カウンター自動リセット及びエネルギーセーブリカバリー設定情報：延長時間</param>
        /// <param name="dest">V20カウンター自動リセット及びエネルギーセーブリカバリー設定情報：延長時間</param>
        /// <returns>V20カウンター自動リセット及びエネルギーセーブリカバリー設定情報：延長時間</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Permanent.Parameter.COverTime source, ref global::DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            global::DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime twVar23 = null;
            global::DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime twVar30 = null;
            // Overtime uses the same three stages and the same null handling for dest as lunch
            // time.
            global::DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime twVar = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(V79toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref twVar30), ref twVar23);
            if (dest == null)
            {
                dest = new global::DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime();
            }
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(twVar, ref dest);
        }
    }
}
