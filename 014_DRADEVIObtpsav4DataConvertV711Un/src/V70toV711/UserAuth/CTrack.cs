
/*
 * Copies V70 account-tracking entries into the V711 object model. CreateCollection converts each
 * source entry into a new V711 object. MoveCollection writes source entries over the destination
 * slots flagged Modified, in place and in order, and returns how many it wrote. ConvertItem sends
 * the settings to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
 * ConvertSizeCounter, then maps the edit flag through the V70 to V711 CCommon.GetEditFlag.
 * IsMonochrome affects only how the copy, print and print-send function limits are copied.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V70toV711.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV70;
    using DRADEVIO.bt.psa.v4.DataObjectV711;

/// <summary>
/// Converts V70 account-tracking records into V711 records. It either builds a new list or
/// overwrites edited entries of an existing one.
/// </summary>
public class CTrack
{

    //**********************************************************************************
    //* Summary   : Create
    //* Arguments : sourceList
    //*           : IsMonochrome
    //* Return    :
    //**********************************************************************************
    public static DataObjectV711.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV70.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
    {

        DataObjectV711.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV711.Device.UserAuth.CTrackInfoCollection();

        // sourceList must not be null, or the foreach throws.
        foreach (DataObjectV70.Device.UserAuth.CTrackInfo wsrc in sourceList)
        {
            // A null destination makes ConvertItem build a new object for each entry. The result
            // has the source's order and length, and null is added for a null source entry.
            destList.Add(ConvertItem(wsrc, null, IsMonochrome));
        }

        return destList;

    }

    //**********************************************************************************
    //* Summary   : Move
    //* Arguments : sourceList
    //*           : destList
    //*           : intStartIndex
    //*           : IsMonochrome
    //* Return    :
    //**********************************************************************************
    public static int MoveCollection(DataObjectV70.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV711.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
    {

        // Collects the indexes of destination slots flagged Modified, in ascending order, growing
        // by one element per match. Array.Resize creates the array on the first match.
        int[] aryAddFlag = null;
        int intAdd = 0;
        // Counts the entries written, is the next position in aryAddFlag, and is returned as the
        // number of slots overwritten.
        int intOrg = 0;
        int cntVer = default(int);

            // The scan runs only when intStartIndex is not past the last index. For example,
            // with Count = 5, a start of 4 scans item 4, while a start of 5 or more scans
            // nothing and the function returns 0.
            if ((intStartIndex <= destList.Count - 1) == true)
            {
                for (cntVer = intStartIndex; cntVer <= destList.Count - 1; cntVer++)
                {
                    switch (destList[cntVer].EditFlag)
                    {
                        // Slots with any other flag are left alone and get no source entry.
                        case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                            System.Array.Resize(ref aryAddFlag, intAdd + 1);
                            aryAddFlag[intAdd] = cntVer;
                            intAdd += 1;
                        break;
                    }
                }

                // Example: with destList.Count 5 and intStartIndex 1, flags at 1 to 4 of Modified,
                // Registered, Modified, Deleted give aryAddFlag [1, 3] and intAdd 2. With no
                // Modified slot, the source list is never read.
                if ((intAdd > 0))
                {
                    // Each source item flagged Origin, ReadOnly or Change takes the next collected
                    // slot, in order. Items with other flags are skipped and use no slot; such
                    // items beyond the collected slots are not written.
                    foreach (DataObjectV70.Device.UserAuth.CTrackInfo wsrc in sourceList)
                    {
                        // Continuing the example, source entries flagged Registered, Deleted,
                        // Modified, Registered go to slots 1, none, 3 and none, and 2 is returned.
                        switch (wsrc.EditFlag)
                        {
                            case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // This break exits only the switch; once intOrg reaches intAdd,
                                // the loop runs on without writing.
                                if (intOrg >= intAdd) break;
                                // ConvertItem changes the slot object in place, so the returned
                                // reference is not kept. The slot's EditFlag is also replaced by
                                // the mapped source flag, so the slot no longer reads as Modified
                                // unless the source flag maps to that value.
                                ConvertItem(wsrc, destList[aryAddFlag[intOrg]], IsMonochrome);
                                intOrg += 1;
                            break;
                        }
                    }
                }
            }

        // Zero when the start is past the end, when no slot is flagged Modified, or when no source
        // entry is Registered or Modified.
        return intOrg;

    }
    //**********************************************************************************
    //* Summary   : ConvertItem
    //* Arguments : source
    //*           : dest
    //*           : IsMonochrome
    //* Return    :
    //**********************************************************************************
    public static DataObjectV711.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV70.Device.UserAuth.CTrackInfo source, DataObjectV711.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
    {

        // A null source gives null even when a destination was supplied, and that destination is
        // left unchanged.
        if ((source == null))
        {
            return null;
        }

        if (dest == null)
        {
            dest = new DataObjectV711.Device.UserAuth.CTrackInfo();
        }

            // With a new null local, ConvertTrackSetting always builds a fresh settings object, so
            // an existing destination's TrackSetting is replaced rather than updated.
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
            //------------------------------------------------------------------------------------------------------------
            // *** TrackCounter ***
            //------------------------------------------------------------------------------------------------------------
            if ((source.TrackCounter != null))
            {
                // A new counter object is made every time, so the counters of an existing
                // destination are discarded rather than merged.
                dest.TrackCounter = new DataObjectV711.Device.UserAuth.Parameter.CTrackCounter();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                    int cntTrack = 0;
                    //------------------------------------------------------------------------------------------------------------
                    // *** TotalCounterList ***
                    //------------------------------------------------------------------------------------------------------------
                    dest.TrackCounter.TotalCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                    // Each source counter list must be non-null. An empty list yields an empty
                    // destination list, because the loop runs only while the index is at most
                    // Count - 1.
                    for (cntTrack = 0; cntTrack <= source.TrackCounter.TotalCounterList.Count - 1; cntTrack++)
                    {
                        // A separate null local per entry gives each list entry its own new
                        // object. A shared variable would be filled by the first call, and that
                        // one object would then be overwritten and added again for every later
                        // entry.
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[cntTrack], ref refNull2));
                    }
                    //------------------------------------------------------------------------------------------------------------
                    // *** CopyCounterList ***
                    //------------------------------------------------------------------------------------------------------------
                    dest.TrackCounter.CopyCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (cntTrack = 0; cntTrack <= source.TrackCounter.CopyCounterList.Count - 1; cntTrack++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[cntTrack], ref refNull3));
                    }
                    //------------------------------------------------------------------------------------------------------------
                    // *** PrintCounterList ***
                    //------------------------------------------------------------------------------------------------------------
                    dest.TrackCounter.PrintCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (cntTrack = 0; cntTrack <= source.TrackCounter.PrintCounterList.Count - 1; cntTrack++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[cntTrack], ref refNull4));
                    }

                    //------------------------------------------------------------------------------------------------------------
                    // *** ScanFaxCounterList ***
                    //------------------------------------------------------------------------------------------------------------
                    dest.TrackCounter.ScanFaxCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (cntTrack = 0; cntTrack <= source.TrackCounter.ScanFaxCounterList.Count - 1; cntTrack++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[cntTrack], ref refNull5));
                    }

                    //------------------------------------------------------------------------------------------------------------
                    // *** TotalSizeCounterList ***
                    //------------------------------------------------------------------------------------------------------------
                    dest.TrackCounter.TotalSizeCounterList = new DataObjectV711.Device.UserAuth.Parameter.CSizeCounterCollection();
                    // Size counters go through ConvertSizeCounter, which copies a size code
                    // instead of a counter type, again with a fresh null local per entry.
                    for (cntTrack = 0; cntTrack <= source.TrackCounter.TotalSizeCounterList.Count - 1; cntTrack++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[cntTrack], ref refNull6));
                    }

            }
            // The V70 and V711 edit flags are separate enum types, so the value goes through
            // GetEditFlag instead of being assigned directly.
            dest.EditFlag = UnityToUnity.V70toV711.Common.CCommon.GetEditFlag(source.EditFlag);
            // Copied after the edit flag; neither field depends on the counter block, so both are
            // set even when the source has no counter.
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;


    }

    /// <summary>
    /// Copies the tracking settings into dest, creating dest when it is null and returning it
    /// through both the ref argument and the result. source and all its nested parts must be
    /// non-null. dest's nested objects, such as TotalPrint, BwPrint and FunctionLimit, are written
    /// without being created, so they must already exist.
    /// </summary>
    public static DataObjectV711.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV70.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV711.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
    {

        if (dest == null)
        {
            dest = new DataObjectV711.Device.UserAuth.Parameter.CTrackSetting();
        }

            dest.TrackID = source.TrackID;
            dest.TrackType = source.TrackType;
            dest.TrackName = source.TrackName;
            dest.TrackInfo = source.TrackInfo;
            dest.EnableTrackPassword = source.EnableTrackPassword;
            dest.TrackPassword = source.TrackPassword;
            dest.AccountStop = source.AccountStop;

                // Limit values and on/off switches are copied as raw values, with no range check
                // or conversion.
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

            //==============================================================================
            //   CFunctionLimit
            //==============================================================================
                dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                // Only the function flags listed in this block are copied.
                dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;

                // In monochrome mode, a "BlackOnly" value for copy, print or print-send is written
                // as "All". For example, EnableCopy2 "BlackOnly" becomes "All", while any other
                // value, null included, passes through. In color mode all three are copied
                // unchanged.
                if ((!IsMonochrome))
                {
                    dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                }
                else
                {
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
                //Scan, Fax All Color
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
            //==============================================================================

            return dest;


    }

    //**********************************************************************************
    //* Summary   : クラスConvertTypeCounter
    //* Arguments : source   変換元
    //*           : dest   変換先
    //* Return    : 変換先のインスタンス
    //**********************************************************************************
    public static DataObjectV711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV70.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV711.Device.UserAuth.Parameter.CTypeCounter dest)
    {
        // Assigning through ref means a caller that passes a null variable gets the new object
        // back in that variable as well as in the return value.
        if (dest == null)
        {
            dest = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounter();
        }

            // source must be non-null; both fields are copied as raw values.
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

            return dest;


    }

    //**********************************************************************************
    //* Summary   : クラスConvertSizeCounter
    //* Arguments : source   変換元
    //*           : dest   変換先
    //* Return    : 変換先のインスタンス
    //**********************************************************************************
    public static DataObjectV711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV70.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV711.Device.UserAuth.Parameter.CSizeCounter dest)
    {
        // Follows the same create-when-null and return-through-ref rule as ConvertTypeCounter.
        if (dest == null)
        {
            dest = new DataObjectV711.Device.UserAuth.Parameter.CSizeCounter();
        }

            // source must be non-null; the size code and count are copied straight across.
            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

            return dest;


    }

}
}
