/*
 * Converts a V40 weekly timer setting into its V727 type. ConvertItem creates the destination when
 * it is null and copies the enable flag. It rebuilds the per-day setting list through ConvertList,
 * and hands lunch time and overtime to their own converters by ref, using the objects the
 * destination already holds. The print permissions are written in place. The nested time objects
 * (OnTime, OffTime, Permission) are filled by assigning their fields rather than replacing them,
 * so the destination objects must already contain them.
 */
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Permanent.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;


namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V40toV727.Admin
{
	/// <summary>
	/// ウィークリータイマーに関するデータコンバート機能を実装するクラスです
	/// </summary>
	public class CWeeklyTimer
	{
		/// <summary>
		/// ウィークリータイマーデータのデータコンバートを行います
		/// </summary>
		/// <returns>変換後ウィークリータイマーデータ</returns>
		public static DataObjectV727.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer source,
			ref DataObjectV727.Device.AdminSetting.Permanent.CWeeklyTimer dest)
		{
			// A null dest is created here, and the ref parameter hands the new object back to the
			// caller.
			if (dest == null)
			{
				dest = new DataObjectV727.Device.AdminSetting.Permanent.CWeeklyTimer();
			}

			DataObjectV727.Device.AdminSetting.Permanent.CWeeklyTimer destResult = dest;

			destResult.IsEnable = source.IsEnable;

			//リストが存在しない場合
			if ((source.WeeklyTimerSettingList.Count == 0))
			{
				// An empty source yields a fresh empty collection. Either branch discards whatever
				// list dest held before.
				destResult.WeeklyTimerSettingList = new CWeeklyTimerSettingCollection();
			}
			else
			{
				destResult.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
			}

		{ var refLunchTime = destResult.LunchTime; destResult.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); destResult.LunchTime = refLunchTime; }

		{ var refOverTime = destResult.OverTime; destResult.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); destResult.OverTime = refOverTime; }

			// Only FaxPrint and PcPrint are carried over into dest's existing Permission object.
			CPermission permission = destResult.Permission;
			permission.FaxPrint = source.Permission.FaxPrint;
			permission.PcPrint= source.Permission.PcPrint;

			return dest;
		}

		/// <summary>
		/// ウィークリータイマー設定リストのデータコンバートを行います
		/// </summary>
		/// <returns>変換後ウィークリータイマー_ウィークリータイマー設定リストデータ</returns>
		public static CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
		{
			int intCount = 0;

			// The result is always a new collection, so it never shares entries with the source.
			// For example, three source entries give three new settings in the same order.
			CWeeklyTimerSettingCollection result = new CWeeklyTimerSettingCollection();

			for (intCount = 0; intCount <= source.Count - 1; intCount++)
			{
				CWeeklyTimerSetting valueSet = new CWeeklyTimerSetting();
				valueSet.IsEnable = source[intCount].IsEnable;
				valueSet.Week = source[intCount].Week;

				CWeeklyTimerSetting temp = valueSet;
				// The fields are assigned on the object that OnTime returns, so valueSet must
				// already own that object for the values to stick. The OffTime block below follows
				// the same pattern.
				var _tmp = temp.OnTime;
				_tmp.Enable = source[intCount].OnTime.Enable;
				_tmp.GmtDirection = source[intCount].OnTime.GmtDirection;
				_tmp.Hour = source[intCount].OnTime.Hour;
				_tmp.Minute = source[intCount].OnTime.Minute;

				temp = valueSet;
				var _temp = temp.OffTime;
				_temp.Enable = source[intCount].OffTime.Enable;
				_temp.GmtDirection = source[intCount].OffTime.GmtDirection;
				_temp.Hour = source[intCount].OffTime.Hour;
				_temp.Minute = source[intCount].OffTime.Minute;

				result.Add(valueSet);
			}

		return result;
		}

		/// <summary>
		/// ウィークリータイマー_ランチタイムのデータコンバートを行います
		/// </summary>
		/// <returns>変換後ウィークリータイマー_ランチタイムデータ</returns>
		public static CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref CLunchTime dest)
		{
			// A null dest is created here. Otherwise the lunch time object already held by the
			// caller's timer is filled in place.
			if (dest == null)
			{
				dest = new CLunchTime();
			}

			CLunchTime destResult = dest;

			destResult.IsEnable = source.IsEnable;

			// The on and off times each copy four fields: enable, GMT direction, hour and minute.
			var _tmp = destResult.OnTime;
			_tmp.Enable = source.OnTime.Enable;
			_tmp.GmtDirection = source.OnTime.GmtDirection;
			_tmp.Hour = source.OnTime.Hour;
			_tmp.Minute = source.OnTime.Minute;

			var _temp = destResult.OffTime;
			_temp.Enable = source.OffTime.Enable;
			_temp.GmtDirection = source.OffTime.GmtDirection;
			_temp.Hour = source.OffTime.Hour;
			_temp.Minute = source.OffTime.Minute;

			return dest;
		}

		/// <summary>
		/// ウィークリータイマー_オーバータイムのデータコンバートを行います
		/// </summary>
		/// <returns>変換後ウィークリータイマー_オーバータイムデータ</returns>
		public static COverTime ConvertOverTime(DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime source, ref COverTime dest)
		{
			// Only the enable flag, the password and the password-enable flag are carried over.
			if (dest == null)
			{
				dest = new COverTime();
			}

			COverTime destResult = dest;

			destResult.IsEnable = source.IsEnable;
			destResult.Password = source.Password;
			destResult.IsPasswordEnable = source.IsPasswordEnable;

			return dest;
		}
	}
}
