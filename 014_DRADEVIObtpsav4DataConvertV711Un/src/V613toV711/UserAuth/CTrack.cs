/*
 * Converts account-tracking entries, with their settings and counters, from V613 objects to V711
 * objects. CreateCollection builds a new list by calling ConvertItem on each source entry, while
 * MoveCollection writes source entries into existing destination entries flagged as appended or
 * modified. ConvertItem hands the settings to ConvertTrackSetting and each counter to
 * ConvertTypeCounter or ConvertSizeCounter, and IsMonochrome is passed down from the collection
 * methods to ConvertTrackSetting. The ref dest parameters let a caller supply an object to fill,
 * but every call to them in this class passes a null variable, so each setting and counter is
 * newly created.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V613toV711.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV711;

/// <summary>
/// Converts account-tracking entries from the DataObjectV613 model to the DataObjectV711 model. When
/// IsMonochrome is True, "BlackOnly" values for copy, print and print-send permissions become
/// "All".
/// </summary>
public class CTrack
{
    /// <summary>
    /// Method to call convert method ((DataObjectV613)CTrackInfoCollection -> (DataObjectV711)CTrackInfoCollection)
    /// </summary>
    /// <param name="sourceList">DataObjectV613.CTrackInfoCollection</param>
    /// <returns>DataObjectV711.CTrackInfoCollection</returns>
    public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
    {
        DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo source = default(DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo);
        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfoCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfoCollection();

        foreach (var source_ in sourceList)
        {
            source = (DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo)source_;
            // Each source entry yields one entry at the same position; a null source entry makes
            // ConvertItem return null, and that null is added to the list.
            destList.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo)source, null, IsMonochrome));
        }

        return destList;
    }

    /// <summary>
    /// Method to call convert method ((DataObjectV613)CTrackInfoCollection -> (DataObjectV711)CTrackInfoCollection)
    /// </summary>
    /// <param name="sourceList">DataObjectV613.CTrackInfoCollection</param>
    /// <param name="destList">DataObjectV711.CTrackInfoCollection</param>
    /// <returns>Number of items to move</returns>
    public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
    {
        DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo source = default(DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo);
        int[] Index = default(int[]);
        int intIndex = 0;
        int intMoveCount = 0;
        int i = default(int);
            // When intStartIndex is past the last index, nothing is written and 0 is
            // returned.
            if (intStartIndex <= destList.Count - 1)
            {
                // check index whose editflag is add(2) or update(4)
                i = intStartIndex;
                // Entries before intStartIndex are never considered. Example: with five
                // destination entries, start 2, Appended at 2, another flag at 3 and Modified at
                // 4, Index becomes [2, 4] and intIndex 2.
                for (i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // Array.Resize on the initially null array creates a one-element
                            // array, and each later match grows it by one, so Index holds the
                            // matching positions in ascending order and intIndex is its length.
                            System.Array.Resize(ref Index, intIndex + 1);
                            Index[intIndex] = i;
                            intIndex += 1;
                        break;
                    }
                }

                // With no flagged destination slot there is nothing to write into, so the source
                // list is not read and 0 is returned.
                if (intIndex > 0)
                {
                    // Source entries flagged Add, Update or Delete are paired in order with the
                    // slots in Index; continuing the example, source flags Add, another, Update,
                    // Delete write the Add entry into slot 2 and the Update entry into slot 4, and
                    // the Delete entry finds no slot left.
                    foreach (var source_ in sourceList)
                    {
                        source = (DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo)source_;
                        switch (source.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add:
                            case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Update:
                            case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Delete:
                                // This break leaves only the switch, so the loop runs on to the
                                // end of sourceList but writes nothing once every slot is used.
                                if (intMoveCount >= intIndex) break;
                                // The existing destination entry is passed in, so ConvertItem
                                // overwrites that object in place instead of adding to destList,
                                // and its return value is not needed.
                                ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo)source, destList[Index[intMoveCount]], IsMonochrome);
                                intMoveCount += 1;
                            break;
                        }
                    }
                }
            }
        // The result is the number of destination entries overwritten, never more than intIndex.
        return intMoveCount;
    }

    /// <summary>
    /// Method to create dest object ((DataObjectV613)CTrackInfo -> (DataObjectV711)CTrackInfo)
    /// </summary>
    /// <param name="source">DataObjectV613.CTrackInfo</param>
    /// <param name="dest">DataObjectV711.CTrackInfo</param>
    /// <returns>DataObjectV711.CTrackInfo</returns>
    public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
    {
        // A null source gives null without touching dest, even when a dest was passed in.
        if (source == null)
        {
            return null;
        }

        // From MoveCollection dest is an existing list entry that is updated in place; from
        // CreateCollection it is null and a new entry is made.
        if (dest == null)
        {
            dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfo();
        }

            // refNull1 is null, so ConvertTrackSetting always builds a new setting that replaces
            // dest's previous TrackSetting; source.TrackSetting must be non-null because its
            // fields are read without a check.
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);

            // With no source counter, dest.TrackCounter is left as it was: a reused entry keeps
            // its old counter and a new entry keeps whatever value the new object has.
            if (source.TrackCounter != null)
            {
                // A new counter replaces any existing one, and each of its lists is rebuilt from
                // the matching source list, so all five source lists must be non-null; an empty
                // source list gives an empty list.
                dest.TrackCounter = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackCounter();

                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                    int i = 0;

                    dest.TrackCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                    // Counters are converted one by one in index order, each into a new V711
                    // counter, so the order and length of each list match the source.
                    for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                    }

                    dest.TrackCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                    }

                    dest.TrackCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                    }

                    dest.TrackCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                    }

                    // Size counters go through ConvertSizeCounter, which copies the size code
                    // instead of the counter type.
                    dest.TrackCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                    }
            }

            // The edit flag is set after the counters, so the result carries the source flag
            // mapped to the V711 enumeration.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            // IsExecuteCounterClear is copied whether or not the source had a counter.
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

        return dest;
    }

    /// <summary>
    /// Method to create dest object ((DataObjectV613)CTrackSetting -> (DataObjectV711)CTrackSetting)
    /// </summary>
    /// <param name="source">DataObjectV613.CTrackSetting</param>
    /// <param name="dest">DataObjectV711.CTrackSetting</param>
    /// <returns>DataObjectV711.CTrackSetting</returns>
    public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
    {
        // Because dest is passed by ref, a newly created setting is stored in the caller's
        // variable as well as returned.
        if (dest == null)
        {
            dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting();
        }

            dest.TrackID = source.TrackID;
            dest.TrackType = source.TrackType;
            dest.TrackName = source.TrackName;
            dest.TrackInfo = source.TrackInfo;
            dest.EnableTrackPassword = source.EnableTrackPassword;
            dest.TrackPassword = source.TrackPassword;
            dest.AccountStop = source.AccountStop;

                // TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and FunctionLimit are
                // written into, not replaced, so they must already exist on both dest and source.
                dest.TotalPrint.Limit = source.TotalPrint.Limit;
                dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                dest.BwPrint.Limit = source.BwPrint.Limit;


                dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                dest.ColorPrint.Limit = source.ColorPrint.Limit;

                // Of ColorSend only IsSend is copied.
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
                // Without monochrome, the three permissions are copied unchanged.
                if (IsMonochrome == false)
                {
                    dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                }
                else
                {
                    // The comparison is exact and case-sensitive: an EnableCopy2 of "BlackOnly"
                    // becomes "All", while "blackonly" or any other string is copied as is.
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
                // Scan and fax-send permissions are copied unchanged whether or not IsMonochrome
                // is set.
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;


        return dest;
    }

    /// <summary>
    /// Method to create dest object ((DataObjectV613)CTypeCounter -> (DataObjectV711)CTypeCounter)
    /// </summary>
    /// <param name="source">DataObjectV613.CTypeCounter</param>
    /// <param name="dest">DataObjectV711.CTypeCounter</param>
    /// <returns>DataObjectV711.CTypeCounter</returns>
    public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter dest)
    {
        // A non-null dest from the caller is filled and returned; a null one is replaced by a new
        // counter, which is also stored back through the ref parameter.
        if (dest == null)
        {
            dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter();
        }

            // Only the counter type and count are written.
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

        return dest;
    }

    /// <summary>
    /// Method to create dest object ((DataObjectV613)CSizeCounter -> (DataObjectV711)CSizeCounter)
    /// </summary>
    /// <param name="source">DataObjectV613.CSizeCounter</param>
    /// <param name="dest">DataObjectV711.CSizeCounter</param>
    /// <returns>DataObjectV711.CSizeCounter</returns>
    public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter dest)
    {
        // A non-null dest from the caller is filled and returned; a null one is replaced by a new
        // counter, which is also stored back through the ref parameter.
        if (dest == null)
        {
            dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter();
        }

            // Only the size code and count are written.
            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        return dest;
    }

}
}
