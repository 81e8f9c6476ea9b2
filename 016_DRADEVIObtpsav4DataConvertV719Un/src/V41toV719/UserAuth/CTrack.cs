// Written from the V41toV79 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V41toV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V41toV719.Common;

/// <summary>
/// Converts V41 user-tracking records into V74 ones. V74 function-limit settings that V41 lacks are
/// derived from the V41 print and send flags.
/// </summary>
public class CTrack
{

#region Unity -> Unity

	/// --------------------------------------------------------------------------------
	/// <summary>
	///     Create a V74 collection from a V41 collection.</summary>
	/// <param name="sourceList">
	///     The collection of V41 object.</param>
	/// <returns>
	///     The collection of V74 Object.</returns>
	/// --------------------------------------------------------------------------------
	public static DataObjectV719.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV41.Device.UserAuth.CTrackInfoCollection sourceList)
	{
		DataObjectV719.Device.UserAuth.CTrackInfoCollection cv = new DataObjectV719.Device.UserAuth.CTrackInfoCollection();
		// Every source item becomes a new V74 object in the same order, whatever its edit flag.
		foreach (DataObjectV41.Device.UserAuth.CTrackInfo c in sourceList)
		{
			cv.Add(ConvertItem(c, null));
		}
		return cv;
	}

	/// --------------------------------------------------------------------------------
	/// <summary>
	///     Convert data from source list (V41 objects list) into destination list (V74 objects list).</summary>
	/// <param name="sourceList">
	///     The list of V41 objects.</param>
	/// <param name="destList">
	///     The list of V74 objects.</param>
	/// <param name="intStartIndex">
	///     The start index of destination object.</param>
	/// <returns>
	///     The number of indexes converted.</returns>
	/// --------------------------------------------------------------------------------
	public static int MoveCollection(DataObjectV41.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV719.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
	{
		int[] indexList = null;

		// Create list of new item index in V74 collection
		int newItemCount = 0;
		// Collects the destination slots from intStartIndex on that are flagged as added or
		// modified. When intStartIndex is past the last index, nothing is collected and 0 is
		// returned.
		if ((intStartIndex <= destList.Count - 1))
		{
			int i = default(int);
				for (i = intStartIndex; i <= destList.Count - 1; i++)
				{
					switch (destList[i].EditFlag)
					{
						case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
						case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
							// The array grows by one per match, so indexList(k) holds the k-th
							// flagged slot.
							System.Array.Resize(ref indexList, newItemCount + 1);
							indexList[newItemCount] = i;
							newItemCount += 1;
					    break;
					}
				}
		}

		//if have not any new item then exit.
		if (newItemCount <= 0)
		{
			return 0;
		}

		//Copy data from V41 objects into V74 objects
		int index = 0;
		// The k-th source item flagged added, modified or deleted is written into the k-th
		// collected slot, so both collections must list those items in the same order.
		// Flagged source items beyond the collected slots are not written.
		foreach (DataObjectV41.Device.UserAuth.CTrackInfo item in sourceList)
		{
			switch (item.EditFlag)
			{
				case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended:
				case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified:
				case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted:
					if (index >= newItemCount) break;
					ConvertItem(item, destList[indexList[index]]);
					index += 1;
			    break;
			}
		}

		// This is the number of source items written, which may be fewer than newItemCount.
		return index;
	}

	public static DataObjectV719.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV41.Device.UserAuth.CTrackInfo source, DataObjectV719.Device.UserAuth.CTrackInfo dest)
	{
		if ((source == null))
		{
			return null;
		}
		if ((dest == null))
		{
			dest = new DataObjectV719.Device.UserAuth.CTrackInfo();
		}

			// TrackSetting is always replaced by a new object, even when dest is reused.
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
			dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1);

			// Without a source counter, dest keeps whatever TrackCounter it already had. With one,
			// it is replaced and all five counter lists are rebuilt.
			if (source.TrackCounter != null)
			{
				dest.TrackCounter = new DataObjectV719.Device.UserAuth.Parameter.CTrackCounter();
					dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
					dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
					int ind = 0;

					//Copy data from V41 objects into V74 objects
					dest.TrackCounter.TotalCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (ind = 0; ind <= source.TrackCounter.TotalCounterList.Count - 1; ind++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
						dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[ind], ref refNull2));
					}

					dest.TrackCounter.CopyCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (ind = 0; ind <= source.TrackCounter.CopyCounterList.Count - 1; ind++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
						dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[ind], ref refNull3));
					}

					dest.TrackCounter.PrintCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (ind = 0; ind <= source.TrackCounter.PrintCounterList.Count - 1; ind++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
						dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[ind], ref refNull4));
					}

					dest.TrackCounter.ScanFaxCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (ind = 0; ind <= source.TrackCounter.ScanFaxCounterList.Count - 1; ind++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
						dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[ind], ref refNull5));
					}

					dest.TrackCounter.TotalSizeCounterList = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();
					for (ind = 0; ind <= source.TrackCounter.TotalSizeCounterList.Count - 1; ind++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
						dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[ind], ref refNull6));
					}
			}

			//CCommon
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
		return dest;
	}

	/// <summary>
	/// source must not be Nothing; its TotalPrint, BwPrint, ColorPrint, ColorSend and
	/// BoxNumberLimit are read without checks.
	/// </summary>
	public static DataObjectV719.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV41.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV719.Device.UserAuth.Parameter.CTrackSetting dest)
	{
		if ((dest == null))
		{
			dest = new DataObjectV719.Device.UserAuth.Parameter.CTrackSetting();
		}

			dest.TrackID = source.TrackID;
			dest.TrackType = source.TrackType;
			dest.TrackName = source.TrackName;
			dest.TrackInfo = source.TrackInfo;
			dest.EnableTrackPassword = source.EnableTrackPassword;
			dest.TrackPassword = source.TrackPassword;

				dest.TotalPrint.Limit = source.TotalPrint.Limit;
				dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

				dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
				dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
				dest.BwPrint.Limit = source.BwPrint.Limit;

				dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
				dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
				dest.ColorPrint.Limit = source.ColorPrint.Limit;

			//Color send
			dest.ColorSend.IsSend = source.ColorSend.IsSend;

				dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
				dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
				dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
				dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

			//V74で新しく追加された設定を初期化する
				// If colour printing is allowed, the result is "All" whether or not
				// black-and-white is. Black-and-white alone gives "BlackOnly", and neither gives
				// "Off". For example, ColorPrint.IsPrint True with BwPrint.IsPrint False still
				// yields "All".
				if ((source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == true))
				{
					dest.FunctionLimit.EnableCopy2 = "All";
					dest.FunctionLimit.EnablePrintSend2 = "All";
					dest.FunctionLimit.EnablePrint2 = "All";
				}
				else if ((source.ColorPrint.IsPrint == false && source.BwPrint.IsPrint == true))
				{
					dest.FunctionLimit.EnableCopy2 = "BlackOnly";
					dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
					dest.FunctionLimit.EnablePrint2 = "BlackOnly";
				}
				else if ((source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == false))
				{
					dest.FunctionLimit.EnableCopy2 = "All";
					dest.FunctionLimit.EnablePrintSend2 = "All";
					dest.FunctionLimit.EnablePrint2 = "All";
				}
				else
				{
					dest.FunctionLimit.EnableCopy2 = "Off";
					dest.FunctionLimit.EnablePrintSend2 = "Off";
					dest.FunctionLimit.EnablePrint2 = "Off";
				}

				// Fax send and scan never become "Off": without colour send they fall back to
				// "BlackOnly".
				if ((source.ColorSend.IsSend == true))
				{
					dest.FunctionLimit.EnableFaxSend2 = "All";
					dest.FunctionLimit.EnableScan2 = "All";
				}
				else
				{
					dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
					dest.FunctionLimit.EnableScan2 = "BlackOnly";
				}
			// V41 has no custom patterns, so both start disabled.
			dest.CopyCustomPattern.IsEnable = false;
			dest.ScanCustomPattern.IsEnable = false;

		return dest;

	}

	public static DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV41.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
	{
		if ((dest == null))
		{
			dest = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounter();
		}

			dest.CounterType = source.CounterType;
			dest.Count = source.Count;

		return dest;
	}

	public static DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV41.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
	{
		if ((dest == null))
		{
			dest = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounter();
		}

			dest.SizeCode = source.SizeCode;
			dest.Count = source.Count;

		return dest;
	}

#endregion

}
}
