
/*
 * Converts track records from the V63 user-auth data objects into V79 ones. CreateCollection
 * builds a new list by calling ConvertItem on each source item with no destination object.
 * MoveCollection instead writes converted source items over selected entries already in a
 * destination list. ConvertItem hands the settings to ConvertTrackSetting and each counter entry
 * to ConvertTypeCounter or ConvertSizeCounter, then copies the edit flag. The class keeps no
 * state, and IsMonochrome is passed down unchanged; it only affects the three output-limit strings
 * in ConvertTrackSetting.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V63toV79.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;

public class CTrack
{

#region CreateCollection
    /// <summary>
    /// Create Collection
    /// </summary>
    /// <param name="sourceList">Source List</param>
    /// <returns>Detination List</returns>
    public static CTrackInfoCollection CreateCollection(DataObjectV63.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
    {
        // The result keeps the source's order and count. A null source item becomes a null entry,
        // because ConvertItem returns null for it.
        CTrackInfoCollection ret = new CTrackInfoCollection();
        // A null sourceList makes the foreach throw NullReferenceException.
        foreach (DataObjectV63.Device.UserAuth.CTrackInfo item in sourceList)
        {
            ret.Add(CTrack.ConvertItem(item, null, IsMonochrome));
        }
        return ret;
    }
#endregion

#region MoveCollection
    /// <summary>
    /// Move Collection
    /// </summary>
    /// <param name="sourceList">Source List</param>
    /// <param name="destList">Destination List</param>
    /// <param name="intStartIndex">Scan start position of destination List</param>
    /// <returns>Processed records</returns>
    public static int MoveCollection(DataObjectV63.Device.UserAuth.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
    {

        // The array starts null; Array.Resize on a null array creates a new one of the requested
        // length, so the first hit yields a one-element array.
        int[] deleteIndexList = null;
        int deleteItemCount = 0;

        int itemCount = 0;
            // When intStartIndex is past the last destination index, nothing is scanned and the
            // method returns 0.
            if (intStartIndex <= destList.Count - 1)
            {
                // Records, in ascending order, the position of every destination entry from
                // intStartIndex onward whose flag is Deleted or Registered. These positions are
                // the slots that source items will overwrite.
                for (int loop1 = intStartIndex; loop1 <= destList.Count - 1; loop1++)
                {
                    switch (destList[loop1].EditFlag)
                    {
                        case CEnumDefine.EEditFlag.Deleted:
                        case CEnumDefine.EEditFlag.Registered:
                            System.Array.Resize(ref deleteIndexList, deleteItemCount + 1);
                            deleteIndexList[deleteItemCount] = loop1;
                            deleteItemCount = deleteItemCount + 1;
                        break;
                    }
                }

                // With no slot found, the source list is not read at all.
                if (deleteItemCount > 0)
                {
                    foreach (DataObjectV63.Device.UserAuth.CTrackInfo item in sourceList)
                    {
                        // Stops as soon as every collected slot is filled, so any further
                        // qualifying source items are ignored.
                        if (itemCount >= deleteItemCount)
                        {
                            break;
                        }

                        // Delete source which is editflag delete is not target (only add, no edit are targets)
                        // Hence, We need another count instead where deleteItemCount / intStartIndex
                        // If we use deleteItemCount = deleteItemCount + 1 and destList(deleteIndexList(deleteItemCount)).EditFlag = CEnumDefine.EEditFlag.Delete
                        // then deleteItemCount will be increment but not process so we will get a missing in source record or extra value
                        if (item.EditFlag == DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended || item.EditFlag == DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered || item.EditFlag == DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered)
                        {
                            // Slots are filled in the order the source items qualify. Example:
                            // destination flags from the start index are [Registered, Appended,
                            // Deleted], so the slots are [0, 2]. Source flags are [Deleted,
                            // Appended, Registered]. The Deleted item is skipped, the Appended
                            // item overwrites slot 0 and the Registered item overwrites slot 2,
                            // giving a return of 2.
                            ConvertItem(item, destList[deleteIndexList[itemCount]], IsMonochrome);
                            // itemCount serves both as the index of the next slot and as the
                            // returned count.
                            itemCount = itemCount + 1;
                        }

                    }
                }
            }
        // The result is the number of destination entries overwritten: 0 when no slot or no
        // qualifying source item was found.
        return itemCount;
    }

#endregion

#region ConvertItem
    /// <summary>
    /// Convert Item
    /// </summary>
    /// <param name="source">Source object</param>
    /// <param name="dest">Destination object</param>
    /// <returns>Converted object</returns>
    public static CTrackInfo ConvertItem(DataObjectV63.Device.UserAuth.CTrackInfo source, CTrackInfo dest, bool IsMonochrome)
    {
        // A null source yields null and leaves any supplied dest untouched.
        if (source == null)
        {
        return null;
        }
        // When MoveCollection supplies an existing dest, its fields are overwritten in place
        // rather than replaced.
        if (dest == null)
        {
        dest = new CTrackInfo();
        }

            // Passing a null local makes ConvertTrackSetting allocate a new setting. As a result,
            // a reused dest gets a fresh TrackSetting instead of having its old one updated.
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            // source.TrackSetting must be non-null, because ConvertTrackSetting reads its members
            // without a check.
            dest.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);

            // When the source has no TrackCounter, dest.TrackCounter is left as it was.
            if (source.TrackCounter != null)
            {

                // A new counter object is created, so no counter entries from a reused dest
                // survive.
                dest.TrackCounter = new DataObjectV79.Device.UserAuth.Parameter.CTrackCounter();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;

                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                    // The same index variable is reset by each of the five loops below.
                    int loop1 = 0;

                    // Each list is rebuilt entry by entry in source order. For example, three
                    // source total counters give three converted entries in the same order.
                    dest.TrackCounter.TotalCounterList = new CTypeCounterCollection();
                    for (loop1 = 0; loop1 <= source.TrackCounter.TotalCounterList.Count - 1; loop1++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList[loop1], ref refNull2));
                    }
                    dest.TrackCounter.CopyCounterList = new CTypeCounterCollection();
                    for (loop1 = 0; loop1 <= source.TrackCounter.CopyCounterList.Count - 1; loop1++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList[loop1], ref refNull3));
                    }
                    dest.TrackCounter.PrintCounterList = new CTypeCounterCollection();
                    for (loop1 = 0; loop1 <= source.TrackCounter.PrintCounterList.Count - 1; loop1++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList[loop1], ref refNull4));
                    }
                    dest.TrackCounter.ScanFaxCounterList = new CTypeCounterCollection();
                    for (loop1 = 0; loop1 <= source.TrackCounter.ScanFaxCounterList.Count - 1; loop1++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[loop1], ref refNull5));
                    }
                    // Size counters go through ConvertSizeCounter, which copies SizeCode where the
                    // type counters copy CounterType.
                    dest.TrackCounter.TotalSizeCounterList = new CSizeCounterCollection();
                    for (loop1 = 0; loop1 <= source.TrackCounter.TotalSizeCounterList.Count - 1; loop1++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[loop1], ref refNull6));
                    }


            }

            // The V63 flag is mapped to the V79 enum through GetEditFlag rather than cast
            // directly.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
        return dest;
    }
#endregion

#region ConvertTrackSetting
    /// <summary>
    /// Convert TrackSetting
    /// </summary>
    /// <param name="source">Source TrackSetting object</param>
    /// <param name="dest">Destination TrackSetting object</param>
    /// <returns>Destination object</returns>
    public static CTrackSetting ConvertTrackSetting(DataObjectV63.Device.UserAuth.Parameter.CTrackSetting source, ref CTrackSetting dest, bool IsMonochrome)
    {
        // dest is passed by ref, so a newly allocated setting reaches the caller both through the
        // ref argument and through the return value.
        if (dest == null)
        {
            dest = new CTrackSetting();
        }

            dest.TrackID = source.TrackID;
            dest.TrackType = source.TrackType;
            dest.TrackName = source.TrackName;
            dest.TrackInfo = source.TrackInfo;
            dest.EnableTrackPassword = source.EnableTrackPassword;
            dest.TrackPassword = source.TrackPassword;
            dest.AccountStop = source.AccountStop;

                // The nested limit objects are not allocated here. They must already exist on both
                // dest and source, or the assignments throw NullReferenceException.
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
                //Check for DR207
                dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;

                // In colour mode the three output-limit strings are copied unchanged.
                if (!IsMonochrome) //[GE-Color]
                {
                    // CopyLimit2
                    dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    // PrintLimit2
                    dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    // PrintLimit2Send
                    dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                } //[GE-BW]
                else //[GE-BW]
                {
                    // CopyLimit2
                    if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                    {
                        // In monochrome mode "BlackOnly" is widened to "All". Any other value,
                        // including null, passes through unchanged; for example "All" stays "All".
                        // The same rule applies to the print and print-send values below.
                        dest.FunctionLimit.EnableCopy2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    }

                    // PrintLimit2
                    if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
                    {
                        dest.FunctionLimit.EnablePrint2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    }

                    // PrintLimit2Send
                    if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
                    {
                        dest.FunctionLimit.EnablePrintSend2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                }

                // The scan and fax-send values are copied as-is, whatever the value of
                // IsMonochrome.
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

        return dest;
    }
#endregion

#region ConvertTypeCounter
    /// <summary>
    /// Convert TypeCounter
    /// </summary>
    /// <param name="source">Source TypeCounter object</param>
    /// <param name="dest">Destination TypeCounter object</param>
    /// <returns>Destination object</returns>
    public static DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV63.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
    {
        // ConvertItem always passes a null local, so each call here allocates a new counter. A
        // non-null dest would be overwritten in place instead.
        if (dest == null)
        {
            dest = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounter();
        }
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
        return dest;
    }
#endregion

#region ConvertSizeCounter
    /// <summary>
    /// Convert SizeCounter
    /// </summary>
    /// <param name="source">Source SizeCounter object</param>
    /// <param name="dest">Destination SizeCounter object</param>
    /// <returns>Destination object</returns>
    public static DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV63.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
    {
        // Follows the same allocate-or-reuse pattern as ConvertTypeCounter, but copies SizeCode
        // instead of CounterType.
        if (dest == null)
        {
            dest = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounter();
        }
            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;
        return dest;
    }
#endregion
}
}
