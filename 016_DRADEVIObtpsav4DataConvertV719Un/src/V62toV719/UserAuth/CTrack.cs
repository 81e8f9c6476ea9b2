// Written from the V62toV77 copy of this class in DataConvertV77 (019), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V62toV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V62toV719.Common;

/// <summary>
/// Converts V62 UserAuth track records, with their settings and counter lists, into V719 objects.
/// CreateCollection builds new items, while MoveCollection overwrites existing destination items in
/// place. Both hand each item to ConvertItem, which uses the static helpers below.
/// </summary>
public class CTrack
{

    /// <summary>
	/// コピーコレクションの作成
	/// </summary>
	/// <param name="sourceList">変換元コレクション</param>
	/// <param name="IsMonochrome">モノクロフラグ</param>
    public static DataObjectV719.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV62.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
    {

		// Each source item yields one new destination item in the same order. ConvertItem gets
		// null as dest, so it allocates the object. A null entry in sourceList is added as null,
		// because ConvertItem returns null for a null source.
		DataObjectV719.Device.UserAuth.CTrackInfoCollection itemArr = new DataObjectV719.Device.UserAuth.CTrackInfoCollection();
		foreach (DataObjectV62.Device.UserAuth.CTrackInfo item in sourceList)
		{
			itemArr.Add(ConvertItem(item, null, IsMonochrome));
		}
		return itemArr;

    }

    /// <summary>
	/// オブジェクトの移送
	/// </summary>
	/// <param name="sourceList">変換元オブジェクト</param>
	/// <param name="destList">変換先オブジェクト</param>
	/// <param name="IsMonochrome">モノクロフラグ</param>
    public static int MoveCollection(DataObjectV62.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV719.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
    {

		// intAddr collects the indexes of destination slots that may be overwritten. It grows by
		// one element per match through Array.Resize, so it stays null when no slot qualifies.
		int[] intAddr = null;
		int intAddrCounter = 0;
		int intCounter = 0;
		int intIndex = default(int);
			// When intStartIndex is past the last index, nothing is touched and 0 is returned. For
			// example, intStartIndex 5 with destList.Count 5 converts nothing.
			if (intStartIndex <= destList.Count - 1)
			{
				// Only Appended or Modified slots from intStartIndex onward qualify. With flags
				// [Registered, Appended, Modified, Deleted] and intStartIndex 0, intAddr becomes
				// {1, 2}.
				for (intIndex = intStartIndex; intIndex <= destList.Count - 1; intIndex++)
				{
					switch (destList[intIndex].EditFlag)
					{
						case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
						case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
							System.Array.Resize(ref intAddr, intAddrCounter + 1);
							intAddr[intAddrCounter] = intIndex;
							intAddrCounter += 1;
					    break;
					}
				}
				// With no qualifying slot, the source list is never read and 0 is returned.
				if (intAddrCounter > 0)
				{
					// Source items are paired with slots in order: the first eligible source item
					// overwrites slot intAddr[0], the next overwrites intAddr[1], and so on.
					// Deleted, NotRegistered and error-flagged source items are skipped and use up
					// no slot.
					foreach (DataObjectV62.Device.UserAuth.CTrackInfo item in sourceList)
					{
						switch (item.EditFlag)
						{
							case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered:
							case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended:
							case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified:
								// This break leaves the switch, not the foreach, so the loop keeps
								// running but converts nothing once every slot is filled. For
								// example, with 2 slots and 3 eligible source items, the third is
								// ignored and 2 is returned.
								if (intCounter >= intAddrCounter) break;
								// ConvertItem writes into the existing destination object, so its
								// return value is not kept. destList keeps its count and its item
								// references.
								ConvertItem(item, destList[intAddr[intCounter]], IsMonochrome);
								intCounter += 1;
						    break;
						}
					}
				}
			}
		// Returns the number of destination slots overwritten, which never exceeds the number of
		// Appended or Modified slots found.
		return intCounter;

    }


    /// <summary>
	/// オブジェクトの移送
	/// </summary>
	/// <param name="source">変換元オブジェクト</param>
	/// <param name="dest">変換先オブジェクト</param>
	/// <param name="IsMonochrome">モノクロフラグ</param>
    public static DataObjectV719.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV62.Device.UserAuth.CTrackInfo source, DataObjectV719.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
    {

		// A null source yields null, and dest is left unchanged.
		if (source == null)
		{
			return null;
		}
		// A non-null dest is filled in place and returned. A null dest is replaced by a new
		// object, which the caller sees only through the return value.
		if (dest == null)
		{
			dest = new DataObjectV719.Device.UserAuth.CTrackInfo();
		}
			// The null ref makes ConvertTrackSetting always build a new CTrackSetting. That new
			// object replaces dest.TrackSetting rather than filling the existing one.
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
			dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
			// Without a source counter, dest.TrackCounter keeps its current value. A new item
			// keeps what CTrackInfo's constructor gave it, and a reused item keeps its old
			// counter.
			if (source.TrackCounter != null)
			{
				// The counter is rebuilt from scratch. Each of its five lists gets a new
				// collection, filled with one converted entry per source entry in the same order.
				// An empty source list gives an empty collection.
				dest.TrackCounter = new DataObjectV719.Device.UserAuth.Parameter.CTrackCounter();
					dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
					dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
					int counter = 0;
					dest.TrackCounter.TotalCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (counter = 0; counter <= source.TrackCounter.TotalCounterList.Count - 1; counter++)
					{
						// Because the ref is null on every pass, ConvertTypeCounter allocates a
						// new counter for each entry. No counter object is shared between entries
						// or lists.
						DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
						dest.TrackCounter.TotalCounterList.Add(  ConvertTypeCounter(source.TrackCounter.TotalCounterList[counter], ref refNull2));
					}
					dest.TrackCounter.CopyCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (counter = 0; counter <= source.TrackCounter.CopyCounterList.Count - 1; counter++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
						dest.TrackCounter.CopyCounterList.Add(  ConvertTypeCounter(source.TrackCounter.CopyCounterList[counter], ref refNull3));
					}
					dest.TrackCounter.PrintCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (counter = 0; counter <= source.TrackCounter.PrintCounterList.Count - 1; counter++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
						dest.TrackCounter.PrintCounterList.Add(  ConvertTypeCounter(source.TrackCounter.PrintCounterList[counter], ref refNull4));
					}
					dest.TrackCounter.ScanFaxCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (counter = 0; counter <= source.TrackCounter.ScanFaxCounterList.Count - 1; counter++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
						dest.TrackCounter.ScanFaxCounterList.Add(  ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[counter], ref refNull5));
					}
					dest.TrackCounter.TotalSizeCounterList = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();
					for (counter = 0; counter <= source.TrackCounter.TotalSizeCounterList.Count - 1; counter++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
						dest.TrackCounter.TotalSizeCounterList.Add(  ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[counter], ref refNull6));
					}
			}
			// The edit flag goes through CCommon so the V62 value is mapped to the matching V719
			// member.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
		return dest;

    }

    /// <summary>
    /// Copies track settings field by field into dest, creating dest when it is null; the ref lets
    /// the caller see the new object. Nested parts such as TotalPrint, BwPrint and FunctionLimit
    /// are written into, not replaced. They must therefore already exist on dest, and source must
    /// be non-null.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV62.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV719.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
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
            dest.AccountStop = source.AccountStop;

                dest.TotalPrint.Limit = source.TotalPrint.Limit;
                dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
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

                dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                // For a color target, the three "2" function settings are copied unchanged.
                if (IsMonochrome == false)
                {
                    dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                }
                else
                {
                    // On a monochrome target, "BlackOnly" is turned into "All", so these three
                    // settings never carry "BlackOnly" there. For example, an EnableCopy2 of
                    // "BlackOnly" becomes "All". Any other value, including null, is copied as is,
                    // since == on strings compares by value.
                    if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                    {
                        dest.FunctionLimit.EnableCopy2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    }
                    if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
                    {
                        dest.FunctionLimit.EnablePrint2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    }
                    if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
                    {
                        dest.FunctionLimit.EnablePrintSend2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                }
                // Scan and fax settings are copied whatever IsMonochrome is.
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

        return dest;

	}

    /// <summary>
    /// Copies the counter type and count into dest, allocating dest when the ref is null. Both
    /// arguments must be usable: a null source throws on the first read.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV62.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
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
    /// Copies the size code and count in the same way. A null ref gives a new CSizeCounter, and an
    /// existing dest is overwritten.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV62.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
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
