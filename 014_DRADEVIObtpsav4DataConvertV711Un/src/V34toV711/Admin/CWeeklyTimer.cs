/*
 * Converts V34 weekly timer settings into V711 ones. ConvertItem copies the enable flag and
 * replaces the schedule list. It then converts the lunch time and overtime blocks through
 * ConvertLunchTime and ConvertOverTime and copies the print permissions in place. ConvertList
 * builds one new V711 setting per source entry. The two block converters follow the same
 * reuse-or-create pattern on a ref destination as ConvertItem.
 */
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Permanent.Parameter;
using CWeeklyTimerV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer;
using CWeeklyTimerSettingCollectionV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection;
using CLunchTimeV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime;
using COverTimeV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime;
using CWeeklyTimerV711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Permanent.CWeeklyTimer;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V34toV711.Admin
{
	/// <summary>
	/// CWeeklyTimer
	/// </summary>
	/// <remarks>
	///【機能】<br></br>
	/// データの変換<br></br>
  /// <br></br>
  /// </remarks>
	public class CWeeklyTimer
	{
		/// <summary>
		/// CWeeklyTimerクラスの変換です。
		/// </summary>
		/// <param name="source">WeeklyTimerデータクラス</param>
		/// <remarks>変換先のCWeeklyTimerクラスです。</remarks>
		public static CWeeklyTimerV711 ConvertItem(CWeeklyTimerV34 source, ref CWeeklyTimerV711 dest)
		{
			if (dest == null)
			{
				dest = new CWeeklyTimerV711();
			}
			CWeeklyTimerV711 tempDest = dest;
			tempDest.IsEnable = source.IsEnable;
			//--- 2016/12/13 マージ漏れ(内部で検証対応のパッチ取り込み) ----->>>>>>
			if (source.WeeklyTimerSettingList.Count == 0)
			{
				tempDest.WeeklyTimerSettingList = new CWeeklyTimerSettingCollection();
			}
			else
			{
				tempDest.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList);
			}
			//--- 2016/12/13 マージ漏れ(内部で検証対応のパッチ取り込み) -----<<<<<<
			{ var refLunchTime = tempDest.LunchTime; tempDest.LunchTime = ConvertLunchTime(source.LunchTime, ref refLunchTime); tempDest.LunchTime = refLunchTime; }
			{ var refOverTime = tempDest.OverTime; tempDest.OverTime = ConvertOverTime(source.OverTime, ref refOverTime); tempDest.OverTime = refOverTime; }
			// Permission is updated on the existing destination object, so it must be non-null on
			// dest.
			var withBlock = tempDest.Permission;
			withBlock.FaxPrint = source.Permission.FaxPrint;
			withBlock.PcPrint = source.Permission.PcPrint;
			return dest;
		}
		/// <summary>
		/// CWeeklyTimerクラスの変換です。
		/// </summary>
		/// <param name="source">WeeklyTimerデータ一覧クラス</param>
		/// <remarks>変換先のCWeeklyTimerクラスです。</remarks>
		public static CWeeklyTimerSettingCollection ConvertList(CWeeklyTimerSettingCollectionV34 source)
		{
			// Entries are copied in index order. Each one becomes a new CWeeklyTimerSetting whose
			// OnTime and OffTime are written through the sub-objects it already holds, copying the
			// enable flag, GMT direction, hour and minute.
			int i = 0;
			CWeeklyTimerSettingCollection dest = new CWeeklyTimerSettingCollection();
			int tempLoopTo = source.Count - 1;
			for (i = 0; i <= tempLoopTo; i++)
			{
				CWeeklyTimerSetting tmpCWeeklyTimerSetting = new CWeeklyTimerSetting();
				tmpCWeeklyTimerSetting.IsEnable = source[i].IsEnable;
				tmpCWeeklyTimerSetting.Week = source[i].Week;
				var withBlock = tmpCWeeklyTimerSetting;
				var withBlock1 = withBlock.OnTime;
				withBlock1.Enable = source[i].OnTime.Enable;
				withBlock1.GmtDirection = source[i].OnTime.GmtDirection;
				withBlock1.Hour = source[i].OnTime.Hour;
				withBlock1.Minute = source[i].OnTime.Minute;
				var withBlock2 = withBlock.OffTime;
				withBlock2.Enable = source[i].OffTime.Enable;
				withBlock2.GmtDirection = source[i].OffTime.GmtDirection;
				withBlock2.Hour = source[i].OffTime.Hour;
				withBlock2.Minute = source[i].OffTime.Minute;
				dest.Add(tmpCWeeklyTimerSetting);
			}
			return dest;
		}


		/// <summary>
		/// LunchTimeの変換
		/// </summary>
		/// <param name="source">LunchTimeデータクラス</param>
		/// <returns>変換先のLunchTimeクラスです。</returns>
		public static CLunchTime ConvertLunchTime(CLunchTimeV34 source, ref CLunchTime dest)
		{
			// A null dest is created and handed back through ref. ConvertItem assigns both the
			// return value and the ref variable back to LunchTime, and both refer to the same
			// object.
			if (dest == null)
			{
				dest = new CLunchTime();
			}
			CLunchTime tempDest = dest;
			tempDest.IsEnable = source.IsEnable;
			var withBlock = tempDest.OnTime;
			withBlock.Enable = source.OnTime.Enable;
			withBlock.GmtDirection = source.OnTime.GmtDirection;
			withBlock.Hour = source.OnTime.Hour;
			withBlock.Minute = source.OnTime.Minute;
			var withBlock1 = tempDest.OffTime;
			withBlock1.Enable = source.OffTime.Enable;
			withBlock1.GmtDirection = source.OffTime.GmtDirection;
			withBlock1.Hour = source.OffTime.Hour;
			withBlock1.Minute = source.OffTime.Minute;
			return dest;
		}

		/// <summary>
		/// OverTimeの変換です。
		/// </summary>
		/// <param name="source">OverTimeデータクラス</param>
		/// <returns>変換先のOverTimeクラスです。</returns>
		public static COverTime ConvertOverTime(COverTimeV34 source, ref COverTime dest)
		{
			// Only the enable flag and the two password settings are copied, and the password is
			// copied as it is.
			if (dest == null)
			{
				dest = new COverTime();
			}
			dest.IsEnable = source.IsEnable;
			dest.Password = source.Password;
			dest.IsPasswordEnable = source.IsPasswordEnable;
			return dest;
		}
	}
}
