// Written from the V79toV401 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV401.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV401.Common;

/// <summary>
/// Converts V719 CTrackInfo objects to V401 ones, either into a new collection or by overwriting
/// chosen items of an existing one; all methods are static and share no state.
/// </summary>
public class CTrack
{
	/// <summary>
	/// Converts each source item into a new object in source order; an empty source gives an empty
	/// collection and a null item adds a null entry.
	/// </summary>
	public static DataObjectV401.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList)
	{

		DataObjectV401.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV401.Device.UserAuth.CTrackInfoCollection();
		foreach (DataObjectV719.Device.UserAuth.CTrackInfo source in sourceList)
		{
			destList.Add(ConvertItem(source, null));
		}

		return destList;

	}
	/// <summary>
	/// Overwrites existing destination items rather than adding any, and returns how many were
	/// written. Slots from intStartIndex on whose flag is Modified or Deleted are reused in
	/// ascending order, filled by source items flagged Registered or Modified in source order.
	/// </summary>
	public static int MoveCollection(DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV401.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
	{
		int[] indexMap = null;
		int editCount = 0;
		int editIndex = 0;
			if (intStartIndex <= destList.Count - 1)
			{
				//編集数カウント
				for (int i = intStartIndex; i <= destList.Count - 1; i++)
				{
					switch (destList[i].EditFlag)
					{
						case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified:
						case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted:
							System.Array.Resize(ref indexMap, editCount + 1);
							indexMap[editCount] = i;
							editCount += 1;
					    break;
					}
				}

				// Example with intStartIndex 0: destination flags [Registered, Modified, Deleted,
				// Modified] give indexMap [1, 2, 3]; source flags [Modified, Registered,
				// Registered, Modified] fill slots 1, 2 and 3 from the first three and return 3.
				if (editCount > 0)
				{
					//変更項目転記
					foreach (DataObjectV719.Device.UserAuth.CTrackInfo source in sourceList)
					{
						switch (source.EditFlag)
						{
							case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
							case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
								// This break leaves only the switch, so the loop goes on but
								// writes nothing once every collected slot is used.
								if (editIndex >= editCount) break;
								ConvertItem(source, destList[indexMap[editIndex]]);
								editIndex += 1;
						    break;
						}
					}
				}
			}
		return editIndex;
	}
	/// <summary>
	/// Returns null for a null source; otherwise writes into dest, or into a new object when dest
	/// is null, and returns it.
	/// </summary>
	public static DataObjectV401.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV719.Device.UserAuth.CTrackInfo source, DataObjectV401.Device.UserAuth.CTrackInfo dest)
	{
		if (source == null)
		{
			return null;
		}
		if (dest == null)
		{
			dest = new DataObjectV401.Device.UserAuth.CTrackInfo();
		}
			// The null local makes ConvertTrackSetting create a new setting, so TrackSetting is
			// replaced even when an existing dest is being overwritten.
			DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
			dest.TrackSetting =  ConvertTrackSetting(source.TrackSetting, ref refNull1);
			// Without a source TrackCounter, dest keeps the one it had; otherwise a new counter is
			// built and all five lists are rebuilt with new items in source order.
			if (source.TrackCounter != null)
			{
				dest.TrackCounter = new DataObjectV401.Device.UserAuth.Parameter.CTrackCounter();
					dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
					dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
					int i = 0;
					dest.TrackCounter.TotalCounterList = new DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
						dest.TrackCounter.TotalCounterList.Add(  ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
					}
					dest.TrackCounter.CopyCounterList = new DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
						dest.TrackCounter.CopyCounterList.Add(  ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
					}
					dest.TrackCounter.PrintCounterList = new DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
						dest.TrackCounter.PrintCounterList.Add(  ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
					}
					dest.TrackCounter.ScanFaxCounterList = new DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
						dest.TrackCounter.ScanFaxCounterList.Add(  ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
					}

					dest.TrackCounter.TotalSizeCounterList = new DataObjectV401.Device.UserAuth.Parameter.CSizeCounterCollection();
					for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
						dest.TrackCounter.TotalSizeCounterList.Add(  ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
					}
			}
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
		return dest;
	}
	/// <summary>
	/// source must be non-null, as its members are read without a check; a null dest is replaced by
	/// a new object that ref hands back to the caller.
	/// </summary>
	public static DataObjectV401.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV719.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV401.Device.UserAuth.Parameter.CTrackSetting dest)
	{
		if (dest == null)
		{
			dest = new DataObjectV401.Device.UserAuth.Parameter.CTrackSetting();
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
				// The IsPrint copies here and the IsSend copy below are overwritten by the
				// FunctionLimit checks that follow.
				dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
				dest.BwPrint.Limit = source.BwPrint.Limit;
				dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
				dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
				dest.ColorPrint.Limit = source.ColorPrint.Limit;
				dest.ColorSend.IsSend = source.ColorSend.IsSend;
				dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
				dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
				dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
				dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
			var sfl = source.FunctionLimit;

			// "All" in any of the three settings wins: EnableCopy2 "BlackOnly" with EnablePrint2
			// "All" turns both flags on. "BlackOnly" with no "All" turns on only BwPrint, and any
			// other values, null included, turn both off.
			if ("All".Equals(sfl.EnableCopy2)  || "All".Equals(sfl.EnablePrintSend2)  || "All".Equals(sfl.EnablePrint2))
			{

				dest.ColorPrint.IsPrint = true;
				dest.BwPrint.IsPrint = true;
			}
			else
			{
				if ("BlackOnly".Equals(sfl.EnableCopy2)  || "BlackOnly".Equals(sfl.EnablePrintSend2)  || "BlackOnly".Equals(sfl.EnablePrint2))
				{
					dest.ColorPrint.IsPrint = false;
					dest.BwPrint.IsPrint = true;
				}
				else
				{
					dest.ColorPrint.IsPrint = false;
					dest.BwPrint.IsPrint = false;
				}
			}

			// Only "All" on fax send or scan sets IsSend; "BlackOnly" leaves it false.
			if ("All".Equals(sfl.EnableFaxSend2)  || "All".Equals(sfl.EnableScan2))
			{
				dest.ColorSend.IsSend = true;
			}
			else
			{
				dest.ColorSend.IsSend = false;
			}


		return dest;
	}

	/// <summary>
	/// Copies CounterType and Count, creating dest when null; callers here always pass a null
	/// local, so each call returns a new object.
	/// </summary>
	public static DataObjectV401.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV401.Device.UserAuth.Parameter.CTypeCounter dest)
	{
		if (dest == null)
		{
			dest = new DataObjectV401.Device.UserAuth.Parameter.CTypeCounter();
		}
			dest.CounterType = source.CounterType;
			dest.Count = source.Count;
		return dest;
	}
	/// <summary>
	/// Same pattern for SizeCode and Count.
	/// </summary>
	public static DataObjectV401.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV401.Device.UserAuth.Parameter.CSizeCounter dest)
	{
		if (dest == null)
		{
			dest = new DataObjectV401.Device.UserAuth.Parameter.CSizeCounter();
		}
			dest.SizeCode = source.SizeCode;
			dest.Count = source.Count;
		return dest;
	}
}
}
