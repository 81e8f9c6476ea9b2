/*
 * Converts Ver30 weekly-timer data, including lunch time and overtime, down to Ver20 through
 * Ver23. The three single-object methods first convert the source to Ver23 and keep the result in
 * a local. If the caller's dest is null, they create a new Ver20 object, so the V23toV20 step
 * never receives a null destination. ConvertList has no destination and just chains the two list
 * converters.
 */
using DataObject = DRADEVIO.bt.psa.v2.DataObject;
using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V30toV20.Admin
{
    /// <summary>
    /// 週間タイマー情報を管理するクラスです。(ユニティ⇔ユニティ) ※管理画面
    /// </summary>
    public class CWeeklyTimer
    {
        #region 静的なコンバートメソッド

        public static DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            ConvertItem(
                DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer source,
                ref DataObject.Device.AdminSetting.Permanent.CWeeklyTimer dest
            )
        {
            // This ref target for the Ver30-to-Ver23 step starts null; the value used afterwards
            // is the step's return value, kept in t23dest.
            DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer t30toV23 = null;
            DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer t23dest =
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, ref t30toV23);

            // dest is ref, so this new object is written back to the caller's variable before the
            // second step runs. A caller that passed null therefore still gets an object even if
            // that step returns a different one.
            if (dest == null)
                dest = new DataObject.Device.AdminSetting.Permanent.CWeeklyTimer();

            // The method returns the V23toV20 step's result, which may differ from the object left
            // in dest if that step reassigns it.
            return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(t23dest, ref dest);
        }

        /// <summary>
        /// オブジェクトを変換（Ver30⇒Ver20）
        /// </summary>
        /// <param name="sourceList">週間タイマー設定情報(30) 変換前オブジェクト</param>
        /// <returns>週間タイマー設定情報(20)</returns>
        public static DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                ConvertList(DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
        {
            // The weekly-timer setting list is converted Ver30 to Ver23 to Ver20, with no existing
            // list to fill.
            return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList));
        }

        /// <summary>
        /// オブジェクトを変換（Ver30⇒Ver20）
        /// </summary>
        /// <param name="source">昼休み時間情報(30) 変換前オブジェクト</param>
        /// <param name="dest">昼休み時間情報(20) 変換後オブジェクト</param>
        /// <returns>昼休み時間情報(20)</returns>
        public static DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ConvertLunchTime(
                DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime source,
                ref DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime dest
            )
        {
            DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime t30toV23 = null;
            // The lunch time is converted to Ver23 first; the result is kept so dest can be
            // checked before the second step.
            DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime t23dest =
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, ref t30toV23);

            // As in ConvertItem, a null dest is replaced with a new Ver20 lunch-time object, which
            // the caller also receives through ref.
            if (dest == null)
                dest = new DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime();

            // This returns the V23toV20 result, which may be a different object from the one
            // passed in through dest.
            return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(t23dest, ref dest);
        }

        /// <summary>
        /// オブジェクトを変換（Ver30⇒Ver20）
        /// </summary>
        /// <param name="source">残業時間情報(30) 変換前オブジェクト</param>
        /// <param name="dest">残業時間情報(20) 変換後オブジェクト</param>
        /// <returns>残業時間情報(20)</returns>
        public static DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
              ConvertOverTime(
                  DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime source,
                  ref DataObject.Device.AdminSetting.Permanent.Parameter.COverTime dest
              )
        {
            DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime t30toV23 = null;
            // Overtime follows the same order: convert to Ver23 first, then make sure dest exists
            // before converting to Ver20.
            DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime t23dest =
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, ref t30toV23);

            // This guarantees a non-null Ver20 overtime object both for the second step and for
            // the caller's variable.
            if (dest == null)
                dest = new DataObject.Device.AdminSetting.Permanent.Parameter.COverTime();

            // The caller receives the second step's return value, while dest keeps whatever that
            // step leaves in it.
            return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(t23dest, ref dest);
        }
        #endregion
    }
}
