// Written from the V61toV79 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V61toV719.UserAuth
{
    using static DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine;

/// <summary>
/// Converts V61 track entries to V719 ones. CreateCollection builds new items, and MoveCollection
/// writes converted sources into chosen slots of an existing V719 list. Both go through
/// ConvertItem, which uses ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter.
/// </summary>
public class CTrack
{
    /// <summary>
    /// Returns a new collection with one entry per source entry, in order. ConvertItem gets a null
    /// dest, so each entry is a new V719 object, and a null source entry yields a null entry.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV61.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
    {
        DataObjectV719.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV719.Device.UserAuth.CTrackInfoCollection();
        foreach (DataObjectV61.Device.UserAuth.CTrackInfo sourceItem in sourceList)
        {
            destList.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CTrackInfo)sourceItem, null, IsMonochrome));
        }
        return destList;
    }

    public static int MoveCollection(DataObjectV61.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV719.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
    {
        // intDstIndexes grows by one element per qualifying slot and holds the destList positions
        // to overwrite, in ascending order. intDstIndexesCount is its length.
        int[] intDstIndexes = null;
        int intDstIndexesCount = 0;
        int intSrcIndex = 0;
            // Slots are scanned only when intStartIndex is not past Count - 1; otherwise nothing
            // is written and 0 is returned.
            if (intStartIndex <= (destList.Count - 1))
            {
                for (int index = intStartIndex; index <= (destList.Count - 1); index++)
                {
                    // Only slots flagged Appended or Deleted are collected as targets; all other
                    // slots are left as they are.
                    switch (destList[index].EditFlag)
                    {
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            System.Array.Resize(ref intDstIndexes, intDstIndexesCount + 1);
                            intDstIndexes[intDstIndexesCount] = index;
                            intDstIndexesCount = intDstIndexesCount + 1;
                        break;
                    }
                }
                // Example: destList flags Registered, Appended, Deleted, Appended with
                // intStartIndex 1 give slots 1, 2 and 3. Sources Modified, NotRegistered,
                // Registered, Registered, Modified then fill slot 1 from the first, slot 2 from
                // the third and slot 3 from the fourth. The fifth is skipped, and 3 is returned.
                if (intDstIndexesCount > 0)
                {
                    // Sources are taken in list order, and only Registered or Modified ones are
                    // used. The k-th used source goes to the k-th collected slot.
                    foreach (DataObjectV61.Device.UserAuth.CTrackInfo src in sourceList)
                    {
                        switch (src.EditFlag)
                        {
                            case EEditFlag.Registered:
                            case EEditFlag.Modified:
                                // intSrcIndex counts both the sources written and the slot to use.
                                // Qualifying sources beyond the free slots are not written.
                                if (intSrcIndex >= intDstIndexesCount) break;
                                // ConvertItem overwrites the existing slot object in place, so its
                                // return value is not needed. destList itself is not replaced even
                                // though it is passed by ref.
                                ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CTrackInfo)src, destList[intDstIndexes[intSrcIndex]], IsMonochrome);
                                intSrcIndex = intSrcIndex + 1;
                            break;
                        }
                    }
                }
            }
        // The return value is the number of slots written, which is at most the number of
        // collected slots.
        return intSrcIndex;
    }

    public static DataObjectV719.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV61.Device.UserAuth.CTrackInfo source, DataObjectV719.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
    {
        DataObjectV719.Device.UserAuth.CTrackInfo returnValue = default(DataObjectV719.Device.UserAuth.CTrackInfo);
        // A null source gives null and leaves dest untouched.
        if (source == null)
        {
            returnValue = null;
        }
        else
        {
            int count = default(int);
            // When a dest is given, that existing object is updated, and fields not assigned below
            // keep their earlier values.
            if (dest == null)
            {
                dest = new DataObjectV719.Device.UserAuth.CTrackInfo();
            }
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                // refNull1 is null, so ConvertTrackSetting builds a new setting object, and
                // dest.TrackSetting is replaced rather than updated.
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
                // When the source has no counter data, dest.TrackCounter is not touched, so a
                // reused dest keeps its old counters.
                if (source.TrackCounter != null)
                {
                    // The counter object and each of its five lists are new. For an empty source
                    // list Count - 1 is -1, the loop does not run, and the list stays empty.
                    dest.TrackCounter = new DataObjectV719.Device.UserAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                        count = 0;
                        dest.TrackCounter.TotalCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (count = 0; count <= source.TrackCounter.TotalCounterList.Count - 1; count++)
                        {
                            // Each refNull variable is null, so every counter added is a new V719
                            // object and never a reused one.
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[count], ref refNull2));
                        }
                        dest.TrackCounter.CopyCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (count = 0; count <= source.TrackCounter.CopyCounterList.Count - 1; count++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[count], ref refNull3));
                        }
                        dest.TrackCounter.PrintCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (count = 0; count <= source.TrackCounter.PrintCounterList.Count - 1; count++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[count], ref refNull4));
                        }
                        dest.TrackCounter.ScanFaxCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (count = 0; count <= source.TrackCounter.ScanFaxCounterList.Count - 1; count++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[count], ref refNull5));
                        }
                        dest.TrackCounter.TotalSizeCounterList = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (count = 0; count <= source.TrackCounter.TotalSizeCounterList.Count - 1; count++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            // Size counters go through ConvertSizeCounter, which copies SizeCode
                            // and Count instead of CounterType and Count.
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[count], ref refNull6));
                        }
                }
                // The edit flag is taken from the source, so a slot filled by MoveCollection ends
                // up with the source's Registered or Modified flag, not the Appended or Deleted
                // flag it had before.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            returnValue = dest;
        }
        return returnValue;
    }

    public static DataObjectV719.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV61.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV719.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
    {
        // If the caller passes null, the new object is also stored back in the caller's variable
        // through ref.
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
                // The nested limit objects such as TotalPrint, BwPrint and FunctionLimit are
                // written into, not created, so dest must already hold them.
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

                // With IsMonochrome false, the three copy and print values are copied as they are.
                if (IsMonochrome == false)
                {
                    dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                }
                else
                {
                    // With IsMonochrome true, BlackOnly becomes All: an EnableCopy2 of BlackOnly
                    // is stored as All, while any other value is copied unchanged. The same rule
                    // applies to EnablePrint2 and EnablePrintSend2.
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
                // Scan and fax send values are copied the same way on colour and monochrome
                // devices.
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
        return dest;
    }

    public static DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV61.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
    {
        // A non-null dest is reused and overwritten. Callers in this class always pass null, so
        // they get a new counter each time.
        if (dest == null)
        {
            dest = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounter();
        }
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
        return dest;
    }

    /// <summary>
    /// Follows the same pattern as ConvertTypeCounter, for per-size counters.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV61.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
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
