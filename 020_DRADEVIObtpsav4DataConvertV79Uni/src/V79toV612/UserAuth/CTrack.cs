
/*
 * Converts V79 track records into their V612 counterparts. Each record holds a track setting and
 * optional usage counters. CreateCollection builds a new V612 collection with one converted entry
 * per source item. MoveCollection instead writes converted items into reusable slots of an
 * existing V612 collection and returns how many it filled. Both go through ConvertItem, which
 * hands the nested parts to ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter, while
 * IsMonochrome together with the app option decides whether copy and print limits of "All" are
 * narrowed to "BlackOnly".
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV612.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV79;
    using DRADEVIO.bt.psa.v4.DataObjectV612;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
    using AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

/// <summary>
/// Holds only static methods and no fields, so no state is shared between calls.
/// </summary>
public class CTrack
{
    /// <summary>
    /// Return TrackInfo collection
    /// </summary>
    /// <returns>Success - TrackInfo collection
    /// Fail - Nothing</returns>
    public static DataObjectV612.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV79.Device.UserAuth.CTrackInfoCollection sourceList, AppOption.CAppOption oAppOption, bool IsMonochrome)
    {

        // Every source item is converted regardless of its edit flag, so the result matches
        // sourceList in count and order. Because dest is passed as null, each entry is a new
        // object. A null sourceList throws at the foreach.
        DataObjectV612.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV612.Device.UserAuth.CTrackInfoCollection();
        foreach (DataObjectV79.Device.UserAuth.CTrackInfo item in sourceList)
        {
            // ConvertItem returns null for a null source item, so a null entry in sourceList adds
            // a null entry here.
            destList.Add(ConvertItem(item, null, oAppOption, IsMonochrome));
        }
        // return collection
        return destList;
    }

    /// <summary>
    /// Move data from source to dest with existed dest collection
    /// </summary>
    /// <param name="sourceList">soure to move data on it</param>
    /// <param name="destList"> destination to contain soirce data</param>
    /// <param name="intStartIndex"> start index on destination to move data</param>
    ///  <param name="oAppOption"> Appoption to get mapping information</param>
    /// <remarks></remarks>
    public static int MoveCollection(DataObjectV79.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV612.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, AppOption.CAppOption oAppOption, bool IsMonochrome)
    {

        // arrItemIndex collects the dest indices that may be overwritten; it starts null and grows
        // by one per hit, with intItemCount as its length. nextIndex counts the slots already
        // filled and is also the return value.
        int[] arrItemIndex = null;
        int intItemCount = 0;
        int nextIndex = 0;
        int intIndex = default(int);
            // Nothing is written and 0 is returned when intStartIndex is past the last index.
            if (intStartIndex <= destList.Count - 1)
            {
                // get enum flag
                for (intIndex = intStartIndex; intIndex <= destList.Count - 1; intIndex++)
                {
                    // Only dest entries flagged Deleted or NotRegistered count as free slots;
                    // entries with any other flag in the range are never touched.
                    switch (destList[intIndex].EditFlag)
                    {
                        case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted:
                        case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                            // Array.Resize on a null array allocates a new one of the requested
                            // length, so the first hit yields a one-element array.
                            System.Array.Resize(ref arrItemIndex, intItemCount + 1);
                            arrItemIndex[intItemCount] = intIndex;
                            intItemCount = intItemCount + 1;
                        break;
                    }
                }

                // With no free slot the source list is not read at all and 0 is returned.
                if (intItemCount > 0)
                {
                    foreach (DataObjectV79.Device.UserAuth.CTrackInfo item in sourceList)
                    {

                        // Convert item
                        switch (item.EditFlag)
                        {
                            // Only items flagged None, Modify or Reference are written, each into
                            // the next free slot. Items with other flags are skipped and use no
                            // slot. Once every collected slot is used, the remaining source entries
                            // are not written.
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                            // Example: dest flags from index 0 are [Registered, Deleted,
                            // NotRegistered], giving slots [1, 2]. Source flags [Modified,
                            // Deleted, Registered, Registered] then put source 0 into index 1,
                            // skip source 1 and put source 2 into index 2. At source 3 nextIndex
                            // is 2, so nothing is written and 2 is returned.
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // This break leaves only the switch, so the foreach keeps running
                                // over the remaining items without writing anything.
                                if (nextIndex >= intItemCount) break;
                                // ConvertItem fills the existing slot object in place, so its
                                // return value is not needed; the slot keeps its identity but
                                // takes the source item's edit flag.
                                ConvertItem(item, destList[arrItemIndex[nextIndex]], oAppOption, IsMonochrome);

                                nextIndex = nextIndex + 1;
                            break;
                        }
                    }
                }
            }

        // Returns the number of source items written, which is never more than the number of free
        // slots found.
        return nextIndex;
    }

    /// <summary>
    /// Returns null for a null source. With a null dest a new V612 item is created; otherwise the
    /// given object is filled in place and returned, which is how MoveCollection reuses slots.
    /// </summary>
    public static DataObjectV612.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV79.Device.UserAuth.CTrackInfo source, DataObjectV612.Device.UserAuth.CTrackInfo dest, AppOption.CAppOption oAppOption, bool IsMonochrome)
    {
        if (source == null) { return null; }

        if (dest == null)
        {
            dest = new DataObjectV612.Device.UserAuth.CTrackInfo();
        }
            // refNull1 is null, so ConvertTrackSetting always builds a new setting and
            // dest.TrackSetting is replaced rather than updated, even for a reused dest.
            DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, oAppOption, IsMonochrome);
            // When the source has no counter, dest.TrackCounter is not assigned, so a reused dest
            // keeps its previous counter.
            if (source.TrackCounter != null)
            {
                // A new counter and new lists are built, so nothing from a reused dest's counter
                // survives. Each list gets the source entries in their original order.
                dest.TrackCounter = new DataObjectV612.Device.UserAuth.Parameter.CTrackCounter();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                    //Copy Total Coutner
                    int i = 0;
                    //Total
                    dest.TrackCounter.TotalCounterList = new DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                    {
                        // Declaring a fresh null inside the loop makes each call create its own
                        // object. A variable kept across iterations would hold the first object
                        // after one call, and later calls would overwrite that same object.
                        DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                    }
                    //Copy
                    dest.TrackCounter.CopyCounterList = new DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                    }
                    //Print
                    dest.TrackCounter.PrintCounterList = new DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                    }
                    //Scan/Fax
                    dest.TrackCounter.ScanFaxCounterList = new DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                    }
                    //TotalSize
                    dest.TrackCounter.TotalSizeCounterList = new DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                    }
            }
            // The edit flag is translated into the V612 enum by the shared helper;
            // IsExecuteCounterClear is copied as is.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
        return dest;
    }

    /// <summary>
    /// Copies the track setting field by field into dest, creating dest when it is null; because
    /// dest is passed by ref, the caller's variable then holds the new object too. Nested objects
    /// such as TotalPrint, BwPrint and FunctionLimit are read and written directly, so they must be
    /// non-null on both source and dest.
    /// </summary>
    public static DataObjectV612.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV79.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV612.Device.UserAuth.Parameter.CTrackSetting dest, AppOption.CAppOption oAppOption, bool IsMonochrome)
    {
        if (dest == null)
        {
            dest = new DataObjectV612.Device.UserAuth.Parameter.CTrackSetting();
        }
            dest.TrackID = source.TrackID;
            dest.TrackType = source.TrackType;
            dest.TrackName = source.TrackName;
            dest.TrackInfo = source.TrackInfo;
            dest.EnableTrackPassword = source.EnableTrackPassword;
            dest.TrackPassword = source.TrackPassword;
            dest.AccountStop = source.AccountStop;
            // Total print
                dest.TotalPrint.Limit = source.TotalPrint.Limit;
                dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
            //Bw Print
                dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                dest.BwPrint.Limit = source.BwPrint.Limit;
            // Color Print
                dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                dest.ColorPrint.Limit = source.ColorPrint.Limit;
            //Color Send
            dest.ColorSend.IsSend = source.ColorSend.IsSend;
            // Box Limit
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
                // Narrowing applies only when IsMonochrome is true and
                // BulkFunctionConvertTrueIsColor is false. For example, EnableCopy2 "All" becomes
                // "BlackOnly", while "Off" or any other value is copied unchanged.
                if (IsMonochrome && !oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    if (source.FunctionLimit.EnableCopy2 == "All")
                    {
                        dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    }
                    if (source.FunctionLimit.EnablePrint2 == "All")
                    {
                        dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    }
                    if (source.FunctionLimit.EnablePrintSend2 == "All")
                    {
                        dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                }
                else
                {
                    // On a colour target, or when the option is set, the three limits are copied
                    // unchanged, including "All".
                    dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                }
                // Scan and fax-send limits are never altered by the monochrome rule.
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
        return dest;

    }

    /// <summary>
    /// Copies CounterType and Count, creating dest when it is null; through the ref the caller's
    /// variable sees the new object. A null source throws on member access.
    /// </summary>
    public static DataObjectV612.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV79.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV612.Device.UserAuth.Parameter.CTypeCounter dest)
    {
        if (dest == null)
        {
            dest = new DataObjectV612.Device.UserAuth.Parameter.CTypeCounter();
        }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
        return dest;
    }

    /// <summary>
    /// Does the same for a paper-size counter, copying SizeCode and Count.
    /// </summary>
    public static DataObjectV612.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV79.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV612.Device.UserAuth.Parameter.CSizeCounter dest)
    {
        if (dest == null)
        {
            dest = new DataObjectV612.Device.UserAuth.Parameter.CSizeCounter();
        }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;
        return dest;
    }
}
}
