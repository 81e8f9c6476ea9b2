/*
 * Converts V40 tracking records, with their settings and usage counters, into V716 track objects.
 * CreateCollection builds a new collection, while MoveCollection writes source records into
 * reusable slots of an existing collection; both go through ConvertItem. ConvertItem uses
 * ConvertTrackSetting for limits and permissions, and ConvertTypeCounter and ConvertSizeCounter
 * for each counter list. ConvertTrackSetting also derives the V716 "2" function-limit strings from
 * the print and send permissions.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V40toV716.UserAuth
{
public class CTrack
{
	/// <summary>
	/// A null entry in sourceList yields a null entry in the result, because ConvertItem returns
	/// null for a null source.
	/// </summary>
	public static DataObjectV716.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV40.Device.UserAuth.CTrackInfoCollection sourceList)
	{
		DataObjectV716.Device.UserAuth.CTrackInfoCollection cTrackInfoCollection = new DataObjectV716.Device.UserAuth.CTrackInfoCollection();
		foreach (DataObjectV40.Device.UserAuth.CTrackInfo source in sourceList)
		{
			cTrackInfoCollection.Add(ConvertItem(source, null));
		}
		return cTrackInfoCollection;
	}

	/// <summary>
	/// Returns how many source records were written. The slots are destList entries at or after
	/// intStartIndex whose flag is Modified or Registered; their indices are gathered in order, and
	/// qualifying source records then overwrite them one by one. For example, with Count 6, start 2
	/// and only slots 3 and 5 matching, the first two qualifying sources go into slots 3 and 5 and
	/// the result is 2. A start index at or past Count returns 0 and changes nothing.
	/// </summary>
	public static int MoveCollection(DataObjectV40.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV716.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
	{
		int[] array = null;
		int num = 0;
		int num2 = 0;
		DataObjectV716.Device.UserAuth.CTrackInfoCollection cTrackInfoCollection = destList;
		// The scan includes the last index, so a start at the last index can still reuse that slot.
		// For example, with Count 5 and start 4, slot 4 is checked.
		if (intStartIndex < cTrackInfoCollection.Count)
		{
			int num3 = cTrackInfoCollection.Count - 1;
			int num4 = intStartIndex;
			while (num4 <= num3)
			{
				DataObjectV716.Device.Common.CEnumDefine.EEditFlag editFlag = cTrackInfoCollection[num4].EditFlag;
				if (editFlag == DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Modified || editFlag == DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Registered)
				{
					// The index array grows by one on each match, and the earlier indices are
					// copied into the larger array so their order is kept.
					int[] array2 = array;
					array = new int[num + 1];
					if (array2 != null)
					{
						Array.Copy(array2, array, Math.Min(num + 1, array2.Length));
					}
					array[num] = num4;
					num++;
				}
				num4++;
			}
			if (num > 0)
			{
				foreach (DataObjectV40.Device.UserAuth.CTrackInfo source in sourceList)
				{
					DataObjectV40.Device.Common.CEnumDefine.EEditFlag editFlag2 = source.EditFlag;
					// A source record qualifies when its flag is one of the two lowest enum values
					// or Registered; other records are skipped and use no slot.
					if ((uint)editFlag2 <= 1u || editFlag2 == DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered)
					{
						// Once every free slot is filled, the remaining qualifying records are not written.
						if (num2 >= num)
						{
							break;
						}
						// ConvertItem writes into the existing slot object, so the record keeps
						// its place in destList while its contents, including EditFlag, come from
						// the source.
						ConvertItem(source, cTrackInfoCollection[array[num2]]);
						num2++;
					}
				}
			}
		}
		return num2;
	}

	/// <summary>
	/// Returns null for a null source; otherwise it fills dest, creating it when null. TrackSetting
	/// is always replaced by a new object, because dest2 starts as null. TrackCounter is replaced
	/// only when the source has one; otherwise dest's existing counter is left as it is.
	/// </summary>
	public static DataObjectV716.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV40.Device.UserAuth.CTrackInfo source, DataObjectV716.Device.UserAuth.CTrackInfo dest)
	{
		if (source == null)
		{
			return null;
		}
		if (dest == null)
		{
			dest = new DataObjectV716.Device.UserAuth.CTrackInfo();
		}
		DataObjectV716.Device.UserAuth.Parameter.CTrackSetting dest2 = null;
		DataObjectV716.Device.UserAuth.CTrackInfo obj = dest;
		obj.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref dest2);
		if (source.TrackCounter != null)
		{
			obj.TrackCounter = new DataObjectV716.Device.UserAuth.Parameter.CTrackCounter();
			DataObjectV716.Device.UserAuth.Parameter.CTrackCounter trackCounter = obj.TrackCounter;
			trackCounter.TrackID = source.TrackCounter.TrackID;
			trackCounter.TrackType = source.TrackCounter.TrackType;
			int num = 0;
			// Each counter list is rebuilt from scratch with one new counter per source item, so
			// no counters from dest survive.
			trackCounter.TotalCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
			int num2 = source.TrackCounter.TotalCounterList.Count - 1;
			num = 0;
			while (num <= num2)
			{
				DataObjectV716.Device.UserAuth.Parameter.CTypeCounter dest3 = null;
				trackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[num], ref dest3));
				num++;
			}
			trackCounter.CopyCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
			int num3 = source.TrackCounter.CopyCounterList.Count - 1;
			num = 0;
			while (num <= num3)
			{
				DataObjectV716.Device.UserAuth.Parameter.CTypeCounter dest4 = null;
				trackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[num], ref dest4));
				num++;
			}
			trackCounter.PrintCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
			int num4 = source.TrackCounter.PrintCounterList.Count - 1;
			num = 0;
			while (num <= num4)
			{
				DataObjectV716.Device.UserAuth.Parameter.CTypeCounter dest5 = null;
				trackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[num], ref dest5));
				num++;
			}
			trackCounter.ScanFaxCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
			int num5 = source.TrackCounter.ScanFaxCounterList.Count - 1;
			num = 0;
			while (num <= num5)
			{
				DataObjectV716.Device.UserAuth.Parameter.CTypeCounter dest6 = null;
				trackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[num], ref dest6));
				num++;
			}
			trackCounter.TotalSizeCounterList = new DataObjectV716.Device.UserAuth.Parameter.CSizeCounterCollection();
			int num6 = source.TrackCounter.TotalSizeCounterList.Count - 1;
			num = 0;
			while (num <= num6)
			{
				DataObjectV716.Device.UserAuth.Parameter.CSizeCounter dest7 = null;
				trackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[num], ref dest7));
				num++;
			}
		}
		obj.EditFlag = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.GetEditFlag(source.EditFlag);
		obj.IsExecuteCounterClear = source.IsExecuteCounterClear;
		return dest;
	}

	/// <summary>
	/// Copies identity, password, print limits, colour sending and box-number limits onto dest,
	/// creating dest when null.
	/// </summary>
	public static DataObjectV716.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV40.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV716.Device.UserAuth.Parameter.CTrackSetting dest)
	{
		if (dest == null)
		{
			dest = new DataObjectV716.Device.UserAuth.Parameter.CTrackSetting();
		}
		DataObjectV716.Device.UserAuth.Parameter.CTrackSetting obj = dest;
		obj.TrackID = source.TrackID;
		obj.TrackType = source.TrackType;
		obj.TrackName = source.TrackName;
		obj.TrackInfo = source.TrackInfo;
		obj.EnableTrackPassword = source.EnableTrackPassword;
		obj.TrackPassword = source.TrackPassword;
		{
			var totalPrint = obj.TotalPrint;
			totalPrint.Limit = source.TotalPrint.Limit;
			totalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
		}
		{
			var bwPrint = obj.BwPrint;
			bwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
			bwPrint.IsPrint = source.BwPrint.IsPrint;
			bwPrint.Limit = source.BwPrint.Limit;
		}
		{
			var colorPrint = obj.ColorPrint;
			colorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
			colorPrint.IsPrint = source.ColorPrint.IsPrint;
			colorPrint.Limit = source.ColorPrint.Limit;
		}
		obj.ColorSend.IsSend = source.ColorSend.IsSend;
		{
			var boxNumberLimit = obj.BoxNumberLimit;
			boxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
			boxNumberLimit.Limit = source.BoxNumberLimit.Limit;
			boxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
			boxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
		}
		DataObjectV716.Device.UserAuth.Parameter.CFunctionLimit functionLimit = obj.FunctionLimit;
		// Print, copy and print-send follow the print permissions: any colour permission gives
		// "All", black-and-white alone gives "BlackOnly", and neither gives "Off".
		if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
		{
			functionLimit.EnableCopy2 = "All";
			functionLimit.EnablePrintSend2 = "All";
			functionLimit.EnablePrint2 = "All";
		}
		else if (!source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
		{
			functionLimit.EnableCopy2 = "BlackOnly";
			functionLimit.EnablePrintSend2 = "BlackOnly";
			functionLimit.EnablePrint2 = "BlackOnly";
		}
		else if (source.ColorPrint.IsPrint && !source.BwPrint.IsPrint)
		{
			functionLimit.EnableCopy2 = "All";
			functionLimit.EnablePrintSend2 = "All";
			functionLimit.EnablePrint2 = "All";
		}
		else
		{
			functionLimit.EnableCopy2 = "Off";
			functionLimit.EnablePrintSend2 = "Off";
			functionLimit.EnablePrint2 = "Off";
		}
		// Fax and scan are never "Off" here: without colour sending they become "BlackOnly".
		if (source.ColorSend.IsSend)
		{
			functionLimit.EnableFaxSend2 = "All";
			functionLimit.EnableScan2 = "All";
		}
		else
		{
			functionLimit.EnableFaxSend2 = "BlackOnly";
			functionLimit.EnableScan2 = "BlackOnly";
		}
		// The custom copy and scan patterns are always switched off, whatever dest held before.
		obj.CopyCustomPattern.IsEnable = false;
		obj.ScanCustomPattern.IsEnable = false;
		return dest;
	}

	/// <summary>
	/// Copies the counter type and count onto dest, creating dest when null.
	/// </summary>
	public static DataObjectV716.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV40.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV716.Device.UserAuth.Parameter.CTypeCounter dest)
	{
		if (dest == null)
		{
			dest = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounter();
		}
		DataObjectV716.Device.UserAuth.Parameter.CTypeCounter obj = dest;
		obj.CounterType = source.CounterType;
		obj.Count = source.Count;
		return dest;
	}

	/// <summary>
	/// Copies the size code and count onto dest, creating dest when null.
	/// </summary>
	public static DataObjectV716.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV40.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV716.Device.UserAuth.Parameter.CSizeCounter dest)
	{
		if (dest == null)
		{
			dest = new DataObjectV716.Device.UserAuth.Parameter.CSizeCounter();
		}
		DataObjectV716.Device.UserAuth.Parameter.CSizeCounter obj = dest;
		obj.SizeCode = source.SizeCode;
		obj.Count = source.Count;
		return dest;
	}
}
}
