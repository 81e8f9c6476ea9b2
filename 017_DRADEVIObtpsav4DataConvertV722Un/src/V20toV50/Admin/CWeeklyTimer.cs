/*
 * Converts Ver.2.0 weekly timer data to Ver.5.0 through three chained stages: Ver.2.0 to Ver.2.3,
 * Ver.2.3 to Ver.3.0 and Ver.3.0 to Ver.5.0. This covers the timer item, its setting list, the
 * lunch time and the overtime. Each method nests the calls so the innermost stage runs first and
 * its return value feeds the next. The item-level methods give the first two stages
 * null-initialised locals as ref targets and pass the caller's dest only to the final stage.
 */
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV50.Admin;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter;
using v2Model = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter;
using v2Model_Item = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent;
using v23Model = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter;
using v23Model_Item = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent;
using v2Conv = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin;
using v3Model = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter;
using v3Model_Item = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent;
using v3Conv = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin;
using v5Model_Item = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V20toV50.Admin
{
    /// <summary>
    /// 曜日別タイマー(Ver.5.0用)
    /// </summary>
	public class CWeeklyTimer
    {
        /// <summary>
        /// 曜日別設定時間を作成します。
        /// </summary>
        /// <param name="source">曜日別設定時間(Ver.2.0)</param>
        /// <param name="dest">曜日別設定時間(Ver.5.0)</param>
        public static v5Model_Item.CWeeklyTimer ConvertItem(v2Model_Item.CWeeklyTimer source, ref v5Model_Item.CWeeklyTimer dest)
        {
            // These locals exist only because the earlier stages need a ref argument; their values
            // are not read after the call.
            v23Model_Item.CWeeklyTimer sourceName = null;
            v3Model_Item.CWeeklyTimer destName = null;
            // The returned object is what the Ver.3.0 to Ver.5.0 stage returns, and that stage may
            // also assign dest.
            return V30toV50.Admin.CWeeklyTimer.ConvertItem(v3Conv.CWeeklyTimer.ConvertItem(v2Conv.CWeeklyTimer.ConvertItem(source, ref sourceName), ref destName), ref dest);
        }

        /// <summary>
        /// 曜日別設定時刻を作成します。
        /// </summary>
        /// <param name="source">曜日別設定時刻(Ver.2.0)</param>
        public static CWeeklyTimerSettingCollection ConvertList(v2Model.CWeeklyTimerSettingCollection source)
        {
            // Each stage hands its whole list result to the next stage.
            return V30toV50.Admin.CWeeklyTimer.ConvertList(v3Conv.CWeeklyTimer.ConvertList(v2Conv.CWeeklyTimer.ConvertList(source)));
        }

        /// <summary>
        /// ランチタイム設定を作成します。
        /// </summary>
        /// <param name="source">ランチタイム設定(Ver.2.0)</param>
        /// <param name="dest">ランチタイム設定(Ver.5.0)</param>
        public static CLunchTime ConvertLunchTime(v2Model.CLunchTime source, ref CLunchTime dest)
        {
            // Same null-initialised ref pattern as ConvertItem, using the Ver.2.3 and Ver.3.0
            // lunch-time types.
            v23Model.CLunchTime sourceName = null;
            v3Model.CLunchTime destName = null;
            return V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(v3Conv.CWeeklyTimer.ConvertLunchTime(v2Conv.CWeeklyTimer.ConvertLunchTime(source, ref sourceName), ref destName), ref dest);
        }

        /// <summary>
        /// 残業時間を作成します。
        /// </summary>
        /// <param name="source">残業時間(Ver.2.0)</param>
        /// <param name="dest">残業時間(Ver.5.0)</param>
		public static COverTime ConvertOverTime(v2Model.COverTime source, ref COverTime dest)
        {
            v23Model.COverTime sourceName = null;
            v3Model.COverTime destName = null;
            // Overtime follows the same three-stage chain. Any change to one stage's rules affects
            // all Ver.2.0 overtime input that passes through here.
            return V30toV50.Admin.CWeeklyTimer.ConvertOverTime(v3Conv.CWeeklyTimer.ConvertOverTime(v2Conv.CWeeklyTimer.ConvertOverTime(source, ref sourceName), ref destName), ref dest);
        }
    }
}
