// Written from the V511stoV79 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V511stoV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;

/// <summary>
/// Converts track records, with their settings and usage counters, from the source data model into
/// the target one, either into new objects or over chosen existing ones.
/// </summary>
public class CTrack
{

    /// <summary>
    /// Builds a new target collection with one converted item per source item, in source order;
    /// passing null as the destination makes ConvertItem create each item fresh, so an empty source
    /// gives an empty collection.
    /// </summary>
    public static CTrackInfoCollection CreateCollection(DataObjectV511s.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
    {
        CTrackInfoCollection result = new CTrackInfoCollection();
        foreach (DataObjectV511s.Device.UserAuth.CTrackInfo item in sourceList)
        {
            result.Add(ConvertItem(item, null, IsMonochrome));
        }
        return result;
    }

	/// <summary>
	/// Overwrites, in order, the destination items from intStartIndex on whose flag is Add or
	/// Update with converted source items whose flag is Nothing, Add or Update. Returns how many
	/// were overwritten, and 0 when intStartIndex is past the last destination index, e.g. start
	/// 5 with 5 items.
	/// </summary>
	public static int MoveCollection(DataObjectV511s.Device.UserAuth.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
	{
        // Holds the destination indexes that may be overwritten; it grows by one per match, so it
        // stays null when nothing matches.
        int[] inds = null;
        int count = 0;
        int index = 0;

		//未更新インデックスの確定
		CTrackInfoCollection dest = destList;
		if (intStartIndex <= dest.Count - 1)
		{
			int i = default(int);
			DataObjectV719.Device.Common.CEnumDefine.EEditFlag editFlag = default(DataObjectV719.Device.Common.CEnumDefine.EEditFlag);
			// Collects, in ascending order, the positions from the start index whose flag is
			// Appended or Modified; no other position is written by this method.
			for (i = intStartIndex; i <= dest.Count - 1; i++)
			{
				editFlag = dest[i].EditFlag;
				if (editFlag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended || editFlag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified)
				{
					System.Array.Resize(ref inds, count + 1);
					inds[count] = i;
					count += 1;
				}
			}

			if (count > 0)
			{
				// Pairs qualifying source items with the collected slots in order. Example: slots
				// [1, 3] and source flags Registered, Deleted, Modified, Appended send source 0
				// into slot 1 and source 2 into slot 3, skip the Deleted item, leave the fourth
				// out and return 2.
				foreach (DataObjectV511s.Device.UserAuth.CTrackInfo item in sourceList)
				{
					switch (item.EditFlag)
					{
						case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered:
						case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended:
						case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified:
							// This break leaves only the switch, so the loop keeps walking the
							// source but converts nothing more once every slot is filled.
							if (index >= count) break;
							// ConvertItem writes into the existing destination item in place, so
							// its return value is not needed here.
							ConvertItem(item, dest[inds[index]], IsMonochrome);
							index += 1;
					    break;
					}
				}
			}
		}
		dest = null;

		// The count of items written, which is smaller than the slot count when too few source
		// items qualify.
		return index;
	}

	/// <summary>
	/// Copies one source track into dest, creating a new item when dest is null, and returns that
	/// item; a null source returns null without touching dest.
	/// </summary>
	public static DataObjectV719.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV511s.Device.UserAuth.CTrackInfo source, DataObjectV719.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
	{
		if (source == null)
		{
			return null;
		}

		if (dest == null)
		{
			dest = new DataObjectV719.Device.UserAuth.CTrackInfo();
		}

			// Passing a null reference makes ConvertTrackSetting build a new setting, so the
			// destination's previous TrackSetting object is replaced rather than updated.
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
			dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
			// With no source counter the destination keeps whatever TrackCounter it already had;
			// otherwise a new counter replaces it and every list below is rebuilt from scratch in
			// source order.
			if (source.TrackCounter != null)
			{
				dest.TrackCounter = new DataObjectV719.Device.UserAuth.Parameter.CTrackCounter();
					dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
					dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
					int i = 0;
					dest.TrackCounter.TotalCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
						dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
					}
					dest.TrackCounter.CopyCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
						dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
					}
					dest.TrackCounter.PrintCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
						dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
					}
					dest.TrackCounter.ScanFaxCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
						dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
					}
					dest.TrackCounter.TotalSizeCounterList = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();
					for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
						dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
					}
			}
			// The edit flag goes through the shared mapping, so a source value outside its named
			// cases becomes the target enum's default.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
			dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
		return dest;
	}

	/// <summary>
	/// Copies the track setting's fields into dest, creating it when the reference is null, and
	/// derives the string-valued function limits from the print and send permissions and from the
	/// device type.
	/// </summary>
	public static DataObjectV719.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV719.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
	{
		if (dest == null)
		{
			dest = new DataObjectV719.Device.UserAuth.Parameter.CTrackSetting();
		}

			dest.TrackID = source.TrackID;
			dest.TrackType = source.TrackType;
			dest.TrackName = source.TrackName;
			dest.TrackInfo = source.TrackInfo;
			dest.EnableTrackPassword = source.EnableTrackPassword;
			dest.TrackPassword = source.TrackPassword;
				// The limit values are written into the nested objects dest already holds, not
				// into new ones.
				dest.TotalPrint.Limit = source.TotalPrint.Limit;
				dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
				dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
				dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
				dest.BwPrint.Limit = source.BwPrint.Limit;
				dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
				dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
				dest.ColorPrint.Limit = source.ColorPrint.Limit;
			dest.ColorSend.IsSend = source.ColorSend.IsSend;
			//M-SRV-0962 対応 13.03.07 Start
				dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
				dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
				dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
				dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
			//M-SRV-0962 対応 13.03.07 End

			//eRC用にIsPrint/ColorSend.IsSendより拡張項目への設定を実施
				// On colour devices colour print permission alone gives "All", only
				// black-and-white print gives "BlackOnly", and neither gives "Off".
				if (IsMonochrome == false) //カラー機対応
				{
					if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
					{
						dest.FunctionLimit.EnableCopy2 = "All";
						dest.FunctionLimit.EnablePrintSend2 = "All";
						dest.FunctionLimit.EnablePrint2 = "All";
					}
					else if (source.ColorPrint.IsPrint == false && source.BwPrint.IsPrint == true)
					{
						dest.FunctionLimit.EnableCopy2 = "BlackOnly";
						dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
						dest.FunctionLimit.EnablePrint2 = "BlackOnly";
					}
					else if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == false)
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
					// Scan and fax follow colour send permission alone: allowed gives All,
					// otherwise BlackOnly, never Off; the monochrome branch below applies the same
					// rule.
					if (source.ColorSend.IsSend)
					{
						dest.FunctionLimit.EnableFaxSend2 = "All";
						dest.FunctionLimit.EnableScan2 = "All";
					}
					else
					{
						dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
						dest.FunctionLimit.EnableScan2 = "BlackOnly";
					}
				} //MONO機対応
				else //MONO機対応
				{
					// On a monochrome device copy, print and print-send are always All, whatever
					// the source print flags say. Example: a colour device with colour print off,
					// black-and-white print on and colour send off gets BlackOnly in all five
					// fields, while a monochrome device with the same input gets All for copy and
					// both print fields and BlackOnly for scan and fax.
					dest.FunctionLimit.EnableCopy2 = "All";
					dest.FunctionLimit.EnablePrint2 = "All";
					dest.FunctionLimit.EnablePrintSend2 = "All";
					if (source.ColorSend.IsSend)
					{
						dest.FunctionLimit.EnableFaxSend2 = "All";
						dest.FunctionLimit.EnableScan2 = "All";
					}
					else
					{
						dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
						dest.FunctionLimit.EnableScan2 = "BlackOnly";
					}
				}

		// Both custom patterns end up disabled whatever the destination held before.
		dest.CopyCustomPattern.IsEnable = false;
		dest.ScanCustomPattern.IsEnable = false;

		return dest;
	}

	/// <summary>
	/// Copies counter type and count into dest, creating it when null; through the ref the caller
	/// also sees an object created here, and the same object is returned.
	/// </summary>
	public static DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
	{
		if (dest == null)
		{
			dest = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounter();
		}

			dest.CounterType = source.CounterType;
			dest.Count = source.Count;

		return dest;
	}

	/// <summary>
	/// Same pattern as ConvertTypeCounter, copying a size code and its count.
	/// </summary>
	public static DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
	{
		if (dest == null)
		{
			dest = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounter();
		}

			dest.SizeCode = source.SizeCode;
			dest.Count = source.Count;

		return dest;
	}
}
}
