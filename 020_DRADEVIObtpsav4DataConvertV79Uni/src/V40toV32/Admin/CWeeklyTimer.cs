/*
 * Forwards V40-to-V32 weekly power-saving timer conversion to CWeeklyTimer in the DataConvertV40
 * V40toV32.Admin namespace. This covers the whole timer, its setting list, and the lunch-time and
 * overtime parts, with results and ref arguments passed through unchanged.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V40toV32.Admin
{
    using V32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent;
    using V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent;
    using V40Conv = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32;

    /// <summary>
    /// V40:V3.2 省電力-週間タイマー設定用クラス
    /// </summary>
    public class CWeeklyTimer
    {
        /// <summary>
        /// The item, lunch-time and overtime converters all take dest by ref. The forwarded method
        /// can therefore fill an existing object or hand a new one back through the caller's
        /// variable.
        /// </summary>
        public static V32.CWeeklyTimer ConvertItem(V40.CWeeklyTimer source, ref V32.CWeeklyTimer dest)
        {
            return V40Conv.Admin.CWeeklyTimer.ConvertItem(source, ref dest);
        }

        public static V32.Parameter.CWeeklyTimerSettingCollection ConvertList(V40.Parameter.CWeeklyTimerSettingCollection sourceList)
        {
            return V40Conv.Admin.CWeeklyTimer.ConvertList(sourceList);
        }

        public static V32.Parameter.CLunchTime ConvertLunchTime(V40.Parameter.CLunchTime source, ref V32.Parameter.CLunchTime dest)
        {
            return V40Conv.Admin.CWeeklyTimer.ConvertLunchTime(source, ref dest);
        }

        public static V32.Parameter.COverTime ConvertOverTime(V40.Parameter.COverTime source, ref V32.Parameter.COverTime dest)
        {
            return V40Conv.Admin.CWeeklyTimer.ConvertOverTime(source, ref dest);
        }
    }
}
