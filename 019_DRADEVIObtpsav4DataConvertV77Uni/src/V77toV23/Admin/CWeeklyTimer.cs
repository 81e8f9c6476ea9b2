/*
 * Converts the weekly energy-save timer, its settings list, and its lunch-time and overtime
 * parameters from V77 to V23, each through a V30 intermediate: V77toV30 runs first, then V30toV23.
 * The three single-item methods do more than chain the calls. When the caller passes a null
 * destination, they create a new V23 object so the second step always receives one to fill.
 * ConvertList returns whatever the chained list converters produce.
 */
using DRADEVIO.bt.psa.v4.DataObjectV77;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter;

using DRADEVIO.bt.psa.v2.DataObjectV23;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV23.Admin
{
	/// <summary>
	/// エネルギーセーブスケジュールタイマー機能のクラスをV77からV23へ変換するコンバート処理
	/// </summary>
	public class CWeeklyTimer
	{
		/// <summary>
		/// スリープ機能情報
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer dest)
		{
			// The V30 stage gets a null destination of its own, so its result is kept in WeeklyV30
			// rather than in a variable the caller can see.
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer DestV30 = null;
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer WeeklyV30 =
					V77toV30.Admin.CWeeklyTimer.ConvertItem(source, ref DestV30);

			// Allocating here means dest is non-null when the V30toV23 step receives it, even if
			// the caller passed null. Because dest is by ref, the caller's variable then refers to
			// that new object.
			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer();
			}

			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(WeeklyV30, ref dest);
		}


		/// <summary>
		/// スリープ機能情報のリスト
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
		{
			// The list path has no null-destination handling; any null behaviour comes from the
			// two chained converters.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(
					V77toV30.Admin.CWeeklyTimer.ConvertList(sourceList));
		}

		public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
		{
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime DestV30 = null;
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime LunchV30 = V77toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref DestV30);

			// Same rule as ConvertItem: a null dest is replaced with a new lunch-time object
			// before the second step.
			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime();
			}

			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(LunchV30, ref dest);
		}

		public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime dest)
		{
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime DestV30 = null;
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime OverV30 = V77toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref DestV30);

			// Same rule for overtime; an existing dest object is passed through as it is and not
			// replaced here.
			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime();
			}
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(OverV30, ref dest);
		}
	}
}
