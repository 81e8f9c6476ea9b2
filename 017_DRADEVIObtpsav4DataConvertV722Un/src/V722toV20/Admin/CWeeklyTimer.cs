/*
 * Converts weekly timer settings, their setting lists, and the lunch time and overtime parts from
 * V7.22 to V2.0 through the V3.0 and V2.3 converters in turn. The single-item methods first build
 * a V2.3 object from the first two stages, then make sure dest is not null before the final
 * V2.3-to-V2.0 step. The list method chains the three list converters and has no dest to prepare.
 */
using V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V722toV20.Admin
{
    public class CWeeklyTimer
    {
        #region データ変換

        /// <summary>
        /// ウィークリータイマを変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換対象</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
             ConvertItem(
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Permanent.CWeeklyTimer source,
             ref DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // v30 and v23 are local by-ref targets of the first two stages; the variable v20 holds
            // the V2.3 result of those stages, which is the input of the last one.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer v23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer v30 = null;
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer v20 =
                
                global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(V722toV30.Admin.CWeeklyTimer.ConvertItem(source, ref v30), ref v23);

            // A null dest is replaced by a new V2.0 timer before the last stage, and because dest
            // is by ref the caller's variable then refers to that object; a dest already given is
            // passed on unchanged.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer();
            }
            // The final stage gets both the V2.3 timer and a non-null dest, and its return value
            // is returned as is.
            return V23toV20.Admin.CWeeklyTimer.ConvertItem(v20, ref dest);

            
        }

        /// <summary>
        /// ウィークリータイマ設定リストを変換
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
             ConvertList(
             DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
        {

            // The collection passes through the V7.22-to-V3.0, V3.0-to-V2.3 and V2.3-to-V2.0 list
            // converters in that order; no dest object is involved, so the V2.0 collection comes
            // only from the return value.
            return V23toV20.Admin.CWeeklyTimer.ConvertList(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(V722toV30.Admin.CWeeklyTimer.ConvertList(sourceList)));
        }

        /// <summary>
        /// ランチタイムを変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換対象</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
             ConvertLunchTime(
             DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Permanent.Parameter.CLunchTime source,
             ref DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            // Same three-stage path as ConvertItem for the lunch time part; the local named v31 is
            // the by-ref target of the V7.22-to-V3.0 stage and v23 that of the V3.0-to-V2.3 stage.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime v23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime v31 = null;
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime v20 =
                
                 global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(V722toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref v31),ref v23);
            // As in ConvertItem, a missing dest is created here so the final stage never receives
            // a null target and the caller's variable refers to a V2.0 lunch time object
            // afterwards.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime();
            }
            return V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(v20, ref dest);
        }

        /// <summary>
        /// オーバータイムを変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換対象</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
             ConvertOverTime(
             DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Permanent.Parameter.COverTime source,
             ref DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            // Overtime follows the same path: V7.22 to V3.0 to V2.3 with local targets, and the
            // V2.3 result is held in v20.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime v23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime v31 = null;
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime v20 =
                
                 global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(V722toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref v31),ref v23);
            // A null dest is created before the last stage, as for the timer and the lunch time.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime();
            }
            return V23toV20.Admin.CWeeklyTimer.ConvertOverTime(v20, ref dest);
        }
        #endregion
    }
}
