/*
 * Converts V32 weekly timer settings into the V716 model. ConvertItem fills the given destination,
 * or a new one when it is null. It copies the enable flag and rebuilds the setting list through
 * ConvertList. It updates lunch time and overtime through ConvertLunchTime and ConvertOverTime
 * with the same ref-or-create pattern, then copies the two permission flags. Time values are
 * copied field by field into the time objects the V716 containers already hold.
 */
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
			if (dest == null) {
				dest = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.CWeeklyTimer();
			}

			//[ Is Enable ]
			dest.IsEnable = source.IsEnable;

			//[ Weekly Timer Setting List ]
			if (source.WeeklyTimerSettingList.Count == 0) {
				// An empty source list gives a new empty collection, so any settings previously in
				// dest are discarded, just as in the non-empty case.
				dest.WeeklyTimerSettingList = new CWeeklyTimerSettingCollection();
			}
			else {
				// The list is replaced, not merged: ConvertList returns a new collection and the
				// old dest entries are dropped.
				dest.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
			}

			//[ Lunch Time ]
			{ var refLunchTime = dest.LunchTime; dest.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); dest.LunchTime = refLunchTime; }

			//[ Over Time ]
			{ var refOverTime = dest.OverTime; dest.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); dest.OverTime = refOverTime; }

			//[ Permission ]
			CPermission permission = dest.Permission;
			// Permission is taken from dest and not created here, so dest.Permission must already
			// exist.
			permission.FaxPrint = source.Permission.FaxPrint;
			permission.PcPrint = source.Permission.PcPrint;
			
			return dest;
		}

		/// <summary>
		/// Weekly Timerリスト部コンバート処理。
		/// </summary>
		/// <param name="source">バージョンタイプ【V32】Weekly TimerSettingCollection</param>
		/// <returns>バージョンタイプ【V716】WeeklyTimerSettingCollection</returns>
		public static CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source) {

			var settingList = new CWeeklyTimerSettingCollection();

			// For each source entry, one new setting is added in the same order, so source index i
			// matches result index i.
			for (int i = 0; i <= source.Count - 1; i++)
			{
				CWeeklyTimerSetting setting = new CWeeklyTimerSetting();
				setting.IsEnable = source[i].IsEnable;
				setting.Week = source[i].Week;

				//[ On Time ]
				CCommonTimeAccessValue onTime = setting.OnTime;
				// Enable, GMT direction, hour and minute are copied as they are, with no range
				// checks or time-zone adjustment.
				onTime.Enable = source[i].OnTime.Enable;
				onTime.GmtDirection = source[i].OnTime.GmtDirection;
				onTime.Hour = source[i].OnTime.Hour;
				onTime.Minute = source[i].OnTime.Minute;

				//[ Off Time ]
				CCommonTimeAccessValue offTime = setting.OffTime;
				offTime.Enable = source[i].OffTime.Enable;
				offTime.GmtDirection = source[i].OffTime.GmtDirection;
				offTime.Hour = source[i].OffTime.Hour;
				offTime.Minute = source[i].OffTime.Minute;

				settingList.Add(setting);
			}

			return settingList;
		}

		/// <summary>
		/// Lunch Timeコンバート処理。
		/// </summary>
		/// <param name="source">バージョンタイプ【V32】CLunchTime</param>
		/// <param name="dest">バージョンタイプ【V716】Lunch Time</param>
		/// <returns>バージョンタイプ【V716】Lunch Time</returns>
		public static CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref CLunchTime dest) {
			// With dest passed by ref, ConvertItem's local variable sees the new object when it
			// was null.
			if (dest == null) {
				dest = new CLunchTime();
			}

			dest.IsEnable = source.IsEnable;

			//[ On Time ]
			CCommonTimeAccessValue onTime = dest.OnTime;
			onTime.Enable = source.OnTime.Enable;
			onTime.GmtDirection = source.OnTime.GmtDirection;
			onTime.Hour = source.OnTime.Hour;
			onTime.Minute = source.OnTime.Minute;

			//[ Off Time ]
			CCommonTimeAccessValue offTime = dest.OffTime;
			offTime.Enable = source.OffTime.Enable;
			offTime.GmtDirection = source.OffTime.GmtDirection;
			offTime.Hour = source.OffTime.Hour;
			offTime.Minute = source.OffTime.Minute;

			return dest;
		}

		/// <summary>
		/// Over Timeコンバート処理。
		/// </summary>
		/// <param name="source">バージョンタイプ【V32】COverTime</param>
		/// <param name="dest">バージョンタイプ【V716】Over Time</param>
		/// <returns>バージョンタイプ【V716】Over Time</returns>
		public static COverTime ConvertOverTime(DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime source, ref COverTime dest) {
			if (dest == null) {
				dest = new COverTime();
			}

			//[ Is Enable ]
			dest.IsEnable = source.IsEnable;

			//[ Password ]
			dest.Password = source.Password;

			//[ Is Password Enable ]
			dest.IsPasswordEnable = source.IsPasswordEnable;

			return dest;
		}
	}
}
