/*
 * Converts weekly timer settings, their setting lists, and the lunch-time and over-time parts from
 * the v4 V716 model to the v2 model. Each method first runs the V716toV30 and V30toV23 converters,
 * passing null intermediates by ref, and then hands the V23 result to the V23toV20 converter. The
 * three single-object methods create a new dest when the caller passed null, so the last stage
 * always gets an object. Because dest is by ref, that new object also reaches the caller.
 * ConvertList has no dest and only chains the list converters.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV20.Admin
{
    using v2.DataObject.Device.AdminSetting.Permanent;
    using v2.DataObject.Device.AdminSetting.Permanent.Parameter;
    using v4.DataObjectV716.Device.AdminSetting.Permanent;
    using v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter;

    /// <summary>
    /// 週間タイマー情報変換クラス
    /// </summary>
    public class CWeeklyTimer
    {
        /// <summary>
        /// 週間タイマー情報変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="source"> 変換前データ</param>
        /// <param name="dest"> 変換後データ</param>
        /// <returns> CWeeklyTimer（変換後データ）</returns>
        public static v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(v4.DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer source, ref v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer V23 = null;
            v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer V30 = null;
            // The innermost call runs first, turning V716 into V30 and then V30 into V23. target
            // is the V23 object that the last stage reads.
            v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer target = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(v4.DataConvertV716.UnityToUnity.V716toV30.Admin.CWeeklyTimer.ConvertItem(source, ref V30), ref V23);
            // The null check runs only after the intermediate stages and only for dest. A null
            // caller dest is replaced here, so the V23toV20 stage always receives an object to
            // fill.
            if (dest == null)
            {
                dest = new v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer();
            }
            return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(target, ref dest);
        }

        /// <summary>
        /// 週タイマー情報一覧変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="sourceList"> 変換前データ</param>
        /// <returns> CWeeklyTimerSettingCollection（変換後データ）</returns>
        public static v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
        {
            // The list goes through the same three stages, each stage's result becoming the next
            // stage's input. No null substitution happens here.
            return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(v4.DataConvertV716.UnityToUnity.V716toV30.Admin.CWeeklyTimer.ConvertList(sourceList)));
        }

        /// <summary>
        /// 昼休み情報変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="source"> 変換前データ</param>
        /// <param name="dest"> 変換後データ</param>
        /// <returns> CLunchTime（変換後データ）</returns>
        public static v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime V23 = null;
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime V30 = null;
            // Lunch-time data follows the same V716 to V30 to V23 path, through the CWeeklyTimer
            // converters of each stage.
            v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime target = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(v4.DataConvertV716.UnityToUnity.V716toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref V30), ref V23);
            // As in ConvertItem, a null dest becomes a new v2 CLunchTime before the last stage,
            // and the caller sees it through ref.
            if (dest == null)
            {
                dest = new v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            }
            // The returned lunch-time object is whatever the V23toV20 ConvertLunchTime produces
            // from target and dest.
            return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(target, ref dest);
        }

        /// <summary>
        /// 時間外情報変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="source"> 変換前データ</param>
        /// <param name="dest"> 変換後データ</param>
        /// <returns> COverTime（変換後データ）</returns>
        public static v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter.COverTime source, ref v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime V23 = null;
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime V30 = null;
            // Over-time data uses the same path, and the same null substitution for dest follows
            // below.
            v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime target = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(v4.DataConvertV716.UnityToUnity.V716toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref V30), ref V23);
            if (dest == null)
            {
                dest = new v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime();
            }
            // The returned object is whatever the V23toV20 ConvertOverTime produces from target
            // and the non-null dest.
            return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(target, ref dest);
        }
    }
}
