// Written from the V79toV32 copy of this class in DataConvertV79 (020), read as V7.19.


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV32.UserAuth
{
    using DRADEVIO.bt.psa.v3;
    using DRADEVIO.bt.psa.v4.DataObjectV719;
    using DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32;
    using static DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV32.Common.CCommon;

public class CTrack
{


	/// <summary>
	/// Converts every source entry with a null dest, so each result is a new V32 object, and no
	/// flag filter is applied. A null source entry makes ConvertItem return null, which is then
	/// passed to Add.
	/// </summary>
	public static DataObjectV32.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList)
	{
		DataObjectV32.Device.UserAuth.CTrackInfoCollection dest = new DataObjectV32.Device.UserAuth.CTrackInfoCollection();
		foreach (DataObjectV719.Device.UserAuth.CTrackInfo source in sourceList)
		{
			dest.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo)source, null));
		}
		return dest;
	}

	/// <summary>
	/// Uses the same slot scheme as CAbbr.MoveCollection, but a source entry needs only a Deleted,
	/// Modified or Registered flag. There is no send-mode check, and Appended entries use no slot.
	/// The result is the number of destList entries overwritten.
	/// </summary>
	public static int MoveCollection(DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV32.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
	{

		int[] arrEditFoundIndex = null;
		int intEditFoundCount = 0;
		int intEditCount = 0;
		int intIndex = default(int);

			// Nothing is written and 0 is returned when intStartIndex is past the last index.
			if (intStartIndex <= destList.Count - 1)
			{
				for (intIndex = intStartIndex; intIndex <= destList.Count - 1; intIndex++)
				{
					switch (destList[intIndex].EditFlag)
					{
						case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified:
						case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted:
							// Array.Resize allocates the array on the first match, starting from
							// null, and after that grows it by one while keeping the earlier
							// positions. Example: Modified at 1 and Deleted at 3 with a start of 0
							// give {1, 3}.
							System.Array.Resize(ref arrEditFoundIndex, intEditFoundCount + 1);
							arrEditFoundIndex[intEditFoundCount] = intIndex;
							intEditFoundCount += 1;
					    break;
					}
				}
				// When no Modified or Deleted slot exists from intStartIndex on, the source list
				// is not read and 0 is returned.
				if (intEditFoundCount > 0)
				{

					// The nth source item with Delete, Modify or NoChange overwrites the nth
					// Modify/Delete slot found in destList. Other source flags are skipped without
					// using a slot. Once every collected slot is used, the remaining source
					// entries are not written.
					foreach (DataObjectV719.Device.UserAuth.CTrackInfo source in sourceList)
					{
						switch (source.EditFlag)
						{
							case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
							case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
							case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
								// This break leaves only the switch, not the foreach. The loop
								// still visits every remaining source entry but writes nothing
								// more.
								if (intEditCount >= intEditFoundCount) break;
								// The slot's existing object is passed as dest, so ConvertItem
								// updates it in place. The list keeps the same reference, and the
								// return value is not needed.
								ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo)source, destList[arrEditFoundIndex[intEditCount]]);
								intEditCount += 1;
						    break;
						}
					}
				}
			}
		return intEditCount;
	}

	public static DataObjectV32.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV719.Device.UserAuth.CTrackInfo source, DataObjectV32.Device.UserAuth.CTrackInfo dest)
	{

		int intCount = default(int);
		int intIndex = default(int);

		// A null source returns null without touching dest, even when a dest was passed in.
		if (source == null)
		{
			return null;
		}

		if (dest == null)
		{
			dest = new DataObjectV32.Device.UserAuth.CTrackInfo();
		}

			// refNull1 is null, so ConvertTrackSetting always builds a new setting, and the dest's
			// previous TrackSetting is replaced rather than updated.
			DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
			dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1);
			// Without a source TrackCounter, dest keeps whatever TrackCounter it already had.
			if (source.TrackCounter != null)
			{
				// A new counter object replaces any existing one, so the old counter lists are
				// discarded rather than merged.
				dest.TrackCounter = new DataObjectV32.Device.UserAuth.Parameter.CTrackCounter();
					dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
					dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
					intIndex = 0;
					// Convert TotalCounterList
					dest.TrackCounter.TotalCounterList = new DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection();
					// Count - 1 is the last index. Three counters give 2 and a loop over 0 to 2,
					// while an empty list gives -1 and no pass at all.
					intCount = source.TrackCounter.TotalCounterList.Count - 1;
					for (intIndex = 0; intIndex <= intCount; intIndex++)
					{
						// A fresh null on each pass makes ConvertTypeCounter allocate a new
						// counter for every entry.
						DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
						dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[intIndex], ref refNull2));
					}

					// Convert CopyCounterList
					dest.TrackCounter.CopyCounterList = new DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection();
					intCount = source.TrackCounter.CopyCounterList.Count - 1;
					for (intIndex = 0; intIndex <= intCount; intIndex++)
					{
						DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
						dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[intIndex], ref refNull3));
					}

					// Convert PrintCounterList
					dest.TrackCounter.PrintCounterList = new DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection();
					intCount = source.TrackCounter.PrintCounterList.Count - 1;
					for (intIndex = 0; intIndex <= intCount; intIndex++)
					{
						DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
						dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[intIndex], ref refNull4));
					}

					// Convert ScanFaxCounterList
					dest.TrackCounter.ScanFaxCounterList = new DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection();
					intCount = source.TrackCounter.ScanFaxCounterList.Count - 1;
					for (intIndex = 0; intIndex <= intCount; intIndex++)
					{
						DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
						dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intIndex], ref refNull5));
					}

					// Convert TotalSizeCounterList
					dest.TrackCounter.TotalSizeCounterList = new DataObjectV32.Device.UserAuth.Parameter.CSizeCounterCollection();
					intCount = source.TrackCounter.TotalSizeCounterList.Count - 1;
					for (intIndex = 0; intIndex <= intCount; intIndex++)
					{
						DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
						dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intIndex], ref refNull6));
					}
			}
			// EditFlag and IsExecuteCounterClear are set whether or not a TrackCounter was
			// present.
			dest.EditFlag = GetEditFlag(source.EditFlag);
			dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
		return dest;

	}

	public static DataObjectV32.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV719.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV32.Device.UserAuth.Parameter.CTrackSetting dest)
	{

		if (dest == null)
		{
			dest = new DataObjectV32.Device.UserAuth.Parameter.CTrackSetting();
		}
			// A null dest gets a new setting. The nested TotalPrint, BwPrint, ColorPrint,
			// ColorSend and BoxNumberLimit objects are read from dest rather than created, so they
			// must already exist on it.
			dest.TrackID = source.TrackID;
			dest.TrackType = source.TrackType;
			dest.TrackName = source.TrackName;
			dest.TrackInfo = source.TrackInfo;
			dest.EnableTrackPassword = source.EnableTrackPassword;
			dest.TrackPassword = source.TrackPassword;

			//Map TotalPrint
				dest.TotalPrint.Limit = source.TotalPrint.Limit;
				dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

			//Map TrackPrint
			//V32 has 2 class Print Black and Per and Print Color and Per
				dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
				dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
				dest.BwPrint.Limit = source.BwPrint.Limit;

				dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
				dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
				dest.ColorPrint.Limit = source.ColorPrint.Limit;

			//Map ColorSend
			dest.ColorSend.IsSend = source.ColorSend.IsSend;

			//Map BoxNumberLimit
				dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
				dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
				dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
				dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
			// Runs after the field copies above, so the IsPrint and IsSend values copied from
			// source are always overwritten by rights derived from the function limits.
				// "All" on any one of copy, print-send or print grants both colour and black
				// printing. Comparing from the literal side means a Nothing setting counts as no
				// match instead of throwing.
				if ("All".Equals(source.FunctionLimit.EnableCopy2) || "All".Equals(source.FunctionLimit.EnablePrintSend2) ||  "All".Equals(source.FunctionLimit.EnablePrint2))
				{
					// "All" is checked on all three settings before "BlackOnly" is checked on any.
					// Example: EnableCopy2 "BlackOnly" with EnablePrint2 "All" takes this branch,
					// so both colour and black printing are allowed.
					dest.ColorPrint.IsPrint = true;
					dest.BwPrint.IsPrint = true;
				}
				else if ("BlackOnly".Equals(source.FunctionLimit.EnableCopy2) || "BlackOnly".Equals(source.FunctionLimit.EnablePrintSend2) ||  "BlackOnly".Equals(source.FunctionLimit.EnablePrint2))
				{
					dest.ColorPrint.IsPrint = false;
					dest.BwPrint.IsPrint = true;
				}
				else
				{
					// When none of the three settings is "All" or "BlackOnly", including when all
					// three are null, both print rights are turned off.
					dest.ColorPrint.IsPrint = false;
					dest.BwPrint.IsPrint = false;
				}
				//ScanFax SendLimit
				if ("All".Equals(source.FunctionLimit.EnableFaxSend2) || "All".Equals(source.FunctionLimit.EnableScan2))
				{
					// Only "All" on fax send or scan allows colour sending; "BlackOnly" on either
					// still gives false.
					dest.ColorSend.IsSend = true;
				}
				else
				{
					dest.ColorSend.IsSend = false;
				}
		// TotalPrint and BoxNumberLimit keep the values copied from source; only the IsPrint and
		// IsSend flags are derived.
		return dest;
	}

	public static DataObjectV32.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV32.Device.UserAuth.Parameter.CTypeCounter dest)
	{

		// Callers in this class always pass a null dest, so each call yields a new counter
		// carrying CounterType and Count unchanged.
		if (dest == null)
		{
			dest = new DataObjectV32.Device.UserAuth.Parameter.CTypeCounter();
		}
			dest.CounterType = source.CounterType;
			dest.Count = source.Count;
		return dest;
	}

	public static DataObjectV32.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV32.Device.UserAuth.Parameter.CSizeCounter dest)
	{

		// As with the type counters, callers here pass null, so each size counter is new, and
		// SizeCode and Count copy unchanged.
		if (dest == null)
		{
			dest = new DataObjectV32.Device.UserAuth.Parameter.CSizeCounter();
		}
			dest.SizeCode = source.SizeCode;
			dest.Count = source.Count;
		return dest;
	}

}
}
