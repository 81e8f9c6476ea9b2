using DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V32toV716.Admin
{
	/// <summary>
	/// コンバート処理。
	/// </summary>
	public class CWeeklyTimer {
		/// <summary>
		/// コンバート処理。
		/// </summary>
		/// <param name="source">バージョンタイプ【V32】CWeeklyTimer</param>
		/// <param name="dest">バージョンタイプ【V716】CWeeklyTimer</param>
		/// <returns>バージョンタイプ【V716】CWeeklyTimer</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer dest) {
			// Timer settings are copied in full; the setting list is replaced, not merged.
			if (dest == null) {
				dest = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer();
			}
			DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer Item002 = dest;

			//[ Is Enable ]
			Item002.IsEnable = source.IsEnable;

			//[ Weekly Timer Setting List ]
			if (source.WeeklyTimerSettingList.Count == 0) {
				// An empty source still yields a new empty collection, so the result never keeps
				// old entries.
				Item002.WeeklyTimerSettingList = new CWeeklyTimerSettingCollection();
			}
			else {
				Item002.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
			}

			//[ Lunch Time ]
			{ var refLunchTime = Item002.LunchTime; Item002.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); Item002.LunchTime = refLunchTime; }

			//[ Over Time ]
			{ var refOverTime = Item002.OverTime; Item002.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); Item002.OverTime = refOverTime; }

			//[ Permission ]
			CPermission Item008 = Item002.Permission;
			// Only the fax-print and PC-print permissions are carried over.
			Item008.FaxPrint = source.Permission.FaxPrint;
			Item008.PcPrint = source.Permission.PcPrint;
			
			return dest;
		}

		/// <summary>
		/// Weekly Timerリスト部コンバート処理。
		/// </summary>
		/// <param name="source">バージョンタイプ【V32】Weekly TimerSettingCollection</param>
		/// <returns>バージョンタイプ【V716】WeeklyTimerSettingCollection</returns>
		public static CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source) {

			var Item002 = new CWeeklyTimerSettingCollection();

			// One new setting per source entry, in source order; the on and off time fields are
			// copied with no range check on the hours and minutes.
			for (int i = 0; i <= source.Count - 1; i++)
			{
				CWeeklyTimerSetting Item003 = new CWeeklyTimerSetting();
				Item003.IsEnable = source[i].IsEnable;
				Item003.Week = source[i].Week;
				CWeeklyTimerSetting Item006 = Item003;

				//[ On Time ]
				CCommonTimeAccessValue Item007 = Item003.OnTime;
				Item007.Enable = source[i].OnTime.Enable;
				Item007.GmtDirection = source[i].OnTime.GmtDirection;
				Item007.Hour = source[i].OnTime.Hour;
				Item007.Minute = source[i].OnTime.Minute;

				//[ Off Time ]
				CCommonTimeAccessValue Item011 = Item006.OffTime;
				Item011.Enable = source[i].OffTime.Enable;
				Item011.GmtDirection = source[i].OffTime.GmtDirection;
				Item011.Hour = source[i].OffTime.Hour;
				Item011.Minute = source[i].OffTime.Minute;

				Item002.Add(Item003);
			}

			return Item002;
		}

		/// <summary>
		/// Lunch Timeコンバート処理。
		/// </summary>
		/// <param name="source">バージョンタイプ【V32】CLunchTime</param>
		/// <param name="dest">バージョンタイプ【V716】Lunch Time</param>
		/// <returns>バージョンタイプ【V716】Lunch Time</returns>
		public static CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref CLunchTime dest) {
			// Fills the given object, or a new one when it is null; both time sub-objects must
			// already exist on it.
			if (dest == null) {
				dest = new CLunchTime();
			}
			CLunchTime Item009 = dest;

			Item009.IsEnable = source.IsEnable;

			//[ On Time ]
			CCommonTimeAccessValue Item010 = Item009.OnTime;
			Item010.Enable = source.OnTime.Enable;
			Item010.GmtDirection = source.OnTime.GmtDirection;
			Item010.Hour = source.OnTime.Hour;
			Item010.Minute = source.OnTime.Minute;

			//[ Off Time ]
			CCommonTimeAccessValue Item011 = Item009.OffTime;
			Item011.Enable = source.OffTime.Enable;
			Item011.GmtDirection = source.OffTime.GmtDirection;
			Item011.Hour = source.OffTime.Hour;
			Item011.Minute = source.OffTime.Minute;

			return dest;
		}

		/// <summary>
		/// Over Timeコンバート処理。
		/// </summary>
		/// <param name="source">バージョンタイプ【V32】COverTime</param>
		/// <param name="dest">バージョンタイプ【V716】Over Time</param>
		/// <returns>バージョンタイプ【V716】Over Time</returns>
		public static COverTime ConvertOverTime(DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime source, ref COverTime dest) {
			// Password and its enable flag are copied as is, together with the enable state.
			if (dest == null) {
				dest = new COverTime();
			}
			COverTime Item007 = dest;

			//[ Is Enable ]
			Item007.IsEnable = source.IsEnable;

			//[ Password ]
			Item007.Password = source.Password;

			//[ Is Password Enable ]
			Item007.IsPasswordEnable = source.IsPasswordEnable;

			return dest;
		}
	}
}
