/*
 * Converts weekly timer settings from V77 to V20: the full timer, its setting list, the
 * lunch-break time and the over-time part. The three item methods run the V77→V30 and V30→V23
 * stages first. They then replace a null caller destination with a new V20 object before calling
 * the V23→V20 stage. ConvertList only nests all three stages and does no destination handling. The
 * class keeps no state, so the methods can be called in any order.
 */
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter;
using v2_DataObject = DRADEVIO.bt.psa.v2.DataObject;
using v2_DataObject_v2 = DRADEVIO.bt.psa.v2.DataObjectV23;
using v3_DataObject = DRADEVIO.bt.psa.v3.DataObjectV30;
using V23 = DRADEVIO.bt.psa.v2.DataConvertV23;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV20.Admin
{
    /// <summary>
    /// 週間タイマーをV77からV20へ変換するクラス
    /// </summary>
    public class CWeeklyTimer
    {
        #region "Public method"
        /// <summary>
        /// 週間タイマー情報を作成する
        /// </summary>
        /// <param name="source">変換元の情報</param>
        /// <param name="dest">変換先の情報</param>
        /// <returns>変換先の情報</returns>
        public static v2_DataObject.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.CWeeklyTimer source, ref v2_DataObject.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // Both intermediates start as null and are passed by ref to their stages. v2 is then
            // overwritten with the V30→V23 stage's return value.
            v2_DataObject_v2.Device.AdminSetting.Permanent.CWeeklyTimer v2 = null;
            v3_DataObject.Device.AdminSetting.Permanent.CWeeklyTimer v30 = null;
            // The innermost call, V77→V30, runs first and fills v30. Its result is the source for
            // V30→V23.
            v2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(UnityToUnity.V77toV30.Admin.CWeeklyTimer.ConvertItem(source, ref v30),ref v2);
            // A null dest is replaced with a new V20 timer, so the last stage never receives null
            // and the caller's ref variable points to that object afterwards.
            if (dest == null)
            {
                dest = new v2_DataObject.Device.AdminSetting.Permanent.CWeeklyTimer();
            }

            // The returned timer is whatever the V23→V20 stage gives back for dest.
            return V23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(v2, ref dest);
        }

        /// <summary>
        /// 週間タイマー設定情報リストを作成する
        /// </summary>
        /// <param name="sourceList">変換元の情報</param>
        /// <returns>変換先の情報</returns>
        public static v2_DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
        {
            // The setting collection is passed from stage to stage, and the last stage's
            // collection is returned.
            return V23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(UnityToUnity.V77toV30.Admin.CWeeklyTimer.ConvertList(sourceList)));
        }

        /// <summary>
        /// 昼休み情報情報を作成する
        /// </summary>
        /// <param name="source">変換元の情報</param>
        /// <param name="dest">変換先の情報</param>
        /// <returns>変換先の情報</returns>
        public static v2_DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref v2_DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // The lunch-break intermediates also start as null and are passed by ref.
            v2_DataObject_v2.Device.AdminSetting.Permanent.Parameter.CLunchTime v2 = null;
            v3_DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime v30 = null;
            // This is the same two-stage chain as for the full timer, applied only to the
            // lunch-break part.
            v2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(UnityToUnity.V77toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref v30), ref v2);
            // As with the timer, a null dest becomes a new V20 lunch-time object before the last
            // stage runs.
            if (dest == null)
            {
                dest = new v2_DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            }

            return V23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(v2, ref dest);
        }

        /// <summary>
        /// 超過タイマー情報を作成する
        /// </summary>
        /// <param name="source">変換元の情報</param>
        /// <param name="dest">変換先の情報</param>
        /// <returns>変換先の情報</returns>
        public static v2_DataObject.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.COverTime source, ref v2_DataObject.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            // The over-time intermediates follow the same null-start, by-ref pattern.
            v2_DataObject_v2.Device.AdminSetting.Permanent.Parameter.COverTime v2 = null;
            v3_DataObject.Device.AdminSetting.Permanent.Parameter.COverTime v30 = null;
            // The over-time part goes through the same V77→V30 and V30→V23 chain.
            v2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(UnityToUnity.V77toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref v30), ref v2);
            // A null dest is replaced here too, so the V23→V20 stage never receives null.
            if (dest == null)
            {
                dest = new v2_DataObject.Device.AdminSetting.Permanent.Parameter.COverTime();
            }

            return V23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(v2, ref dest);
        }
        #endregion
    }
}
