// Written from the V54toV79 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V54toV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V54toV719.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

/// <summary>
/// Converts V54 track records into V719 ones. CreateCollection builds a new list, and
/// MoveCollection overwrites selected entries of an existing list. Both go through ConvertItem,
/// which uses ConvertTrackSetting, ConvertTypeCounter, ConvertSizeCounter and CCommon.GetEditFlag.
/// </summary>
public class CTrack
{

#region Create List Information

    /// <summary>
    /// Produces one destination item per source item, in source order, whatever its EditFlag. An
    /// empty source gives an empty collection, and a null entry in the source yields a null entry
    /// because ConvertItem returns null for it.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
    {
        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfoCollection intRtn = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfoCollection();
        foreach (DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo itemProp in sourceList)
        {
            // Passing null as dest makes ConvertItem allocate a fresh CTrackInfo for every item.
            intRtn.Add(ConvertItem(itemProp, null, IsMonochrome));
        }
        return intRtn;
    }

#endregion

#region Move List Information

    /// <summary>
    /// Pairs source items with destination slots, converts in place and returns how many slots were
    /// written. Example: dest flags [Registered, Appended, Modified, Deleted, Modified] with
    /// intStartIndex 1 collect slots 1, 2 and 4. Source flags [Appended, Deleted, Modified,
    /// Registered, Appended] then write source 0 to slot 1, skip source 1, write source 2 to slot 2
    /// and source 3 to slot 4, leave source 4 unused, and return 3.
    /// </summary>
    public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
    {
        // Destination indexes eligible for overwrite, grown one slot at a time. It stays null when
        // none qualify, and the sourceCount check below keeps it from being read then.
        int[] intListIndex = null;
        int sourceCount = 0;
        // Number of source items written so far; it is also the return value.
        int destCount = 0;
        // When intStartIndex is past the last destination index, nothing is converted and 0 is
        // returned.
        if (intStartIndex <= destList.Count - 1)
        {

            // Only slots from intStartIndex on are scanned. A slot qualifies when its V719 flag is
            // Appended or Modified, and slots with any other flag are never touched.
            for (int index = intStartIndex; index <= destList.Count - 1; index++)
            {
                switch (destList[index].EditFlag)
                {
                    case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                    case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                        // Array.Resize on a null array creates one of the requested length, so the
                        // first hit needs no separate allocation.
                        System.Array.Resize(ref intListIndex, sourceCount + 1);
                        intListIndex[sourceCount] = index;
                        sourceCount = sourceCount + 1;
                    break;
                }
            }
            if (sourceCount > 0)
            {

                // The nth source item flagged None, Add or Edit is written onto the nth collected
                // position. Such source items beyond sourceCount are not written.
                foreach (DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo sourceItem in sourceList)
                {
                    // Source items with Deleted, NotRegistered, OnError, OnErrorDuplicate or any
                    // other flag are skipped and do not consume a slot.
                    switch (sourceItem.EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered:
                        case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // This break leaves only the switch, so the foreach still walks the
                            // rest of the source but writes nothing once every collected slot is
                            // used.
                            if (destCount >= sourceCount) break;
                            // The return value is ignored because ConvertItem fills the existing
                            // destination object. It also overwrites that slot's EditFlag with the
                            // source item's mapped flag.
                            ConvertItem(sourceItem, destList[intListIndex[destCount]], IsMonochrome);
                            destCount = destCount + 1;
                        break;
                    }
                }
            }
        }
        // Returns 0 when the start index is beyond the list, when no slot qualifies, or when no
        // source item qualifies.
        return destCount;
    }

#endregion

#region Convert Item

    /// <summary>
    /// Convert item
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
    {
        if (source == null) { return null; }
        if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo(); }
            // Passing a null ref makes ConvertTrackSetting allocate, so the destination's previous
            // TrackSetting object is replaced rather than updated. Afterwards refNull1 and
            // dest.TrackSetting point to the same new object.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
            // Without a source counter, dest.TrackCounter is left as it was, so an in-place
            // conversion keeps the old counter values.
            if (source.TrackCounter != null)
            {
                dest.TrackCounter = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackCounter();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                    int itemindex = 0;
                    // Each of the five counter lists is replaced by a new collection and refilled
                    // entry by entry in source order. A source list with Count 0 gives an empty
                    // list, but each source list must be non-null because its Count is read.
                    dest.TrackCounter.TotalCounterList = new CTypeCounterCollection();

                    for (itemindex = 0; itemindex <= (source.TrackCounter.TotalCounterList.Count - 1); itemindex++)
                    {
                        // A fresh null for each entry makes ConvertTypeCounter allocate a separate
                        // counter object each time instead of reusing one.
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[itemindex], ref refNull2));
                    }
                    dest.TrackCounter.CopyCounterList = new CTypeCounterCollection();

                    for (itemindex = 0; itemindex <= (source.TrackCounter.CopyCounterList.Count - 1); itemindex++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[itemindex], ref refNull3));
                    }
                    dest.TrackCounter.PrintCounterList = new CTypeCounterCollection();

                    for (itemindex = 0; itemindex <= (source.TrackCounter.PrintCounterList.Count - 1); itemindex++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[itemindex], ref refNull4));
                    }
                    dest.TrackCounter.ScanFaxCounterList = new CTypeCounterCollection();

                    for (itemindex = 0; itemindex <= (source.TrackCounter.ScanFaxCounterList.Count - 1); itemindex++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[itemindex], ref refNull5));
                    }
                    dest.TrackCounter.TotalSizeCounterList = new CSizeCounterCollection();

                    // Size counters copy SizeCode and Count through ConvertSizeCounter instead of
                    // CounterType.
                    for (itemindex = 0; itemindex <= (source.TrackCounter.TotalSizeCounterList.Count - 1); itemindex++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[itemindex], ref refNull6));
                    }
            }
            // Set after the counters so the flag reflects the source item. A flag GetEditFlag does
            // not map becomes the V719 zero value.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
        return dest;
    }

    /// <summary>
    /// Copies the setting field by field into dest, allocating dest only when the ref is null. The
    /// nested TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and FunctionLimit objects
    /// are never created here, so dest must already hold them. Source and each of its nested
    /// objects must be non-null too.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
    {
        if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting(); }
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
                // On a colour device the three copy, print and print-send strings pass through
                // unchanged. On a monochrome device an exact, case-sensitive "BlackOnly" becomes
                // "All", and any other value, null included, is copied unchanged. Example:
                // EnableCopy2 "BlackOnly" gives "All" when IsMonochrome is true and stays
                // "BlackOnly" when it is false.
                if (IsMonochrome == false)
                {
                    dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                }
                else
                {
                    if ((source.FunctionLimit.EnableCopy2 == "BlackOnly"))
                    {
                        dest.FunctionLimit.EnableCopy2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    }
                    if ((source.FunctionLimit.EnablePrint2 == "BlackOnly"))
                    {
                        dest.FunctionLimit.EnablePrint2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    }
                    if ((source.FunctionLimit.EnablePrintSend2 == "BlackOnly"))
                    {
                        dest.FunctionLimit.EnablePrintSend2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                }
                // Scan and fax-send limits are copied the same way whether or not the device is
                // monochrome.
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
        return dest;
    }

    /// <summary>
    /// Allocates through the ref when dest is null, so the caller's variable also receives the new
    /// object, then copies CounterType and Count. A null source throws on the first read.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
    {
        if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter(); }
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
        return dest;
    }

    /// <summary>
    /// Same pattern for size counters: SizeCode and Count are copied into dest, which is created
    /// through the ref when null.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
    {
        if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter(); }
            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;
        return dest;
    }

#endregion
}
}
