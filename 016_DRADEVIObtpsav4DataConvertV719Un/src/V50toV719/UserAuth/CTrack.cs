// Written from the V50toV79 copy of this class in DataConvertV79 (020), read as V7.19.


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V50toV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V50toV719.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV50;
    using DRADEVIO.bt.psa.v4.DataObjectV719;


    /// <summary>
    /// [ι—Ξ UNIT].UserAuthNS
    /// </summary>
    /// <remarks></remarks>
    public class CTrack
    {

        /// <summary>
        /// Create Source TrackInfoCollection
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV719.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV50.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {

            // Create Destination Object
            DataObjectV719.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV719.Device.UserAuth.CTrackInfoCollection();

            // Copy Items
            foreach (DataObjectV50.Device.UserAuth.CTrackInfo sourceItem in sourceList)
            {
                // ConvertItem gets null as dest, so every source entry yields a new V719 item, in
                // the same order as the source. An empty source gives an empty collection. A null
                // entry makes ConvertItem return null, and that null is passed to Add.
                destList.Add(ConvertItem(sourceItem, null, IsMonochrome));
            }

            // Return Result
            return destList;
        }

        /// <summary>
        /// Create and Move Source TrackInfoCollection to Destination
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static int MoveCollection(DataObjectV50.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV719.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {

            // updatedIndex holds the destination positions that may be overwritten. It starts null
            // and grows by one element per match, so its length always equals intUpdatedCount.
            int[] updatedIndex = null;
            int intUpdatedCount = 0;
            // destListCount counts the source items already written into those positions, and it
            // is also the value returned.
            int destListCount = 0;

            // Check Dest Start Index
            if (intStartIndex <= destList.Count - 1)
            {
                // Work is done only when intStartIndex is not past destList.Count - 1. With 5
                // items, start index 4 scans item 4, but start index 5 returns 0 without scanning.
                    // Get updated Item index
                    for (int i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        // Only destination items flagged Modified or Added are collected; items
                        // with any other flag keep their slot untouched. Example: start index 1,
                        // with Modified at 2 and Added at 4, gives updatedIndex {2, 4} and
                        // intUpdatedCount 2.
                        switch (destList[i].EditFlag)
                        {
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Added:
                                // Array.Resize on a null array creates a one-element array, so the
                                // first match needs no separate allocation. Each later match
                                // copies the array into one that is one element longer.
                                System.Array.Resize(ref updatedIndex, intUpdatedCount + 1);
                                updatedIndex[intUpdatedCount] = i;
                                intUpdatedCount += 1;
                            break;
                        }
                    }

                    // Add Item (if updated item exists)
                    if (intUpdatedCount > 0)
                    {
                        // The nth source item flagged Unknown, Added or Updated overwrites
                        // destList at updatedIndex(n). Such source items beyond intUpdatedCount
                        // are not written.
                        foreach (DataObjectV50.Device.UserAuth.CTrackInfo sourceItem in sourceList)
                        {
                            // Source items flagged Registered, Appended or Modified are paired
                            // with the collected positions in list order; items with any other
                            // flag take no position. Continuing the example, source flags
                            // Registered, Deleted, Modified write the first item into position 2
                            // and the third into position 4.
                            switch (sourceItem.EditFlag)
                            {
                                case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    // This break leaves only the switch, not the foreach. The loop
                                    // still runs over the remaining source items, but it writes
                                    // nothing more once every collected position is used.
                                    if (destListCount >= intUpdatedCount) break;
                                    // ConvertItem fills the existing destination object in place,
                                    // so its return value is not needed. If the source has no
                                    // TrackCounter, the destination item keeps its old one.
                                    ConvertItem(sourceItem, destList[updatedIndex[destListCount]], IsMonochrome);
                                    destListCount += 1;
                                break;
                            }
                        }
                    }
            }

            // The result is the number of destination items overwritten, from 0 up to
            // intUpdatedCount. It is 0 when the start index is past the end, when no destination
            // item is flagged, or when no source item qualifies.
            return destListCount;
        }

        /// <summary>
        /// Create and Move Item
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV719.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV50.Device.UserAuth.CTrackInfo source, DataObjectV719.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
        {
            // A null source returns null before dest is touched, so a caller passing an existing
            // dest leaves it unchanged.
            if (source == null)
            {
                return null;
            }

            // Create Dest Instance (if object is empty)
            if (dest == null)
            {
                // dest is not passed by reference, so a new object made here reaches the caller
                // only through the return value.
                dest = new DataObjectV719.Device.UserAuth.CTrackInfo();
            }

            // Set Value
                // Passing Nothing always builds a new setting object, so any setting already on
                // dest is dropped. source.TrackSetting must not be Nothing, because its members
                // are read without a check.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                // IsMonochrome is handed on here; it only changes how ConvertTrackSetting maps the
                // EnableCopy2, EnablePrint2 and EnablePrintSend2 values.
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);

                // TrackCounter
                if (source.TrackCounter != null)
                {
                    // The counter block is rebuilt as a new object, so counters already on dest
                    // are replaced rather than merged. When source.TrackCounter is null,
                    // dest.TrackCounter keeps whatever it held.
                    dest.TrackCounter = new DataObjectV719.Device.UserAuth.Parameter.CTrackCounter();

                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                        int idx = 0;

                        // Total Counter List
                        dest.TrackCounter.TotalCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each source counter list must be non-null, because its Count is read
                        // without a check. An empty list gives Count - 1 = -1, so the loop body
                        // never runs and the new list stays empty.
                        for (idx = 0; idx <= source.TrackCounter.TotalCounterList.Count - 1; idx++)
                        {
                            // The ref variable is declared inside the loop, so it is null on every
                            // pass and ConvertTypeCounter makes a new counter each time. One
                            // variable kept outside the loop would hold the first counter, and
                            // every later pass would overwrite that object and add the same
                            // reference again.
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(  UserAuth.CTrack.ConvertTypeCounter(  source.TrackCounter.TotalCounterList[idx],  ref refNull2));
                        }

                        // Copy Counter List
                        dest.TrackCounter.CopyCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // The copy, print and scan-fax lists follow the same pattern as the total
                        // list: one new V719 counter per source entry, in the same order, with the
                        // same count.
                        for (idx = 0; idx <= source.TrackCounter.CopyCounterList.Count - 1; idx++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(  UserAuth.CTrack.ConvertTypeCounter(  source.TrackCounter.CopyCounterList[idx],  ref refNull3));
                        }

                        // Print Counter List
                        dest.TrackCounter.PrintCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (idx = 0; idx <= source.TrackCounter.PrintCounterList.Count - 1; idx++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(  UserAuth.CTrack.ConvertTypeCounter(  source.TrackCounter.PrintCounterList[idx],  ref refNull4));
                        }

                        // ScanFax Counter List
                        dest.TrackCounter.ScanFaxCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (idx = 0; idx <= source.TrackCounter.ScanFaxCounterList.Count - 1; idx++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(  UserAuth.CTrack.ConvertTypeCounter(  source.TrackCounter.ScanFaxCounterList[idx],  ref refNull5));
                        }

                        // Size Counter List
                        dest.TrackCounter.TotalSizeCounterList = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();
                        // Size counters go through ConvertSizeCounter, which copies SizeCode and
                        // Count instead of CounterType and Count.
                        for (idx = 0; idx <= source.TrackCounter.TotalSizeCounterList.Count - 1; idx++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(  UserAuth.CTrack.ConvertSizeCounter(  source.TrackCounter.TotalSizeCounterList[idx],  ref refNull6));
                        }

                }

                // The V50 and V719 edit flags are separate enum types, so the value goes through
                // CCommon.GetEditFlag instead of a direct assignment.
                dest.EditFlag = V50toV719.Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            // When a dest was passed in, the returned object is that same dest, which
            // MoveCollection relies on when it ignores the result; otherwise it is the new object.
            return dest;
        }

        /// <summary>
        /// Convert TrackSetting
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV719.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV50.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV719.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
        {

            // Because dest is passed by reference, a new CTrackSetting created here is also stored
            // in the caller's variable. A non-null dest is filled in place.
            if (dest == null)
            {
                dest = new DataObjectV719.Device.UserAuth.Parameter.CTrackSetting();
            }

                // The identity, name, password and stop fields are assigned directly from the
                // source, with no check on their values.
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
                dest.AccountStop = source.AccountStop;

                // TotalPrint
                    // The nested parts of dest are written without being created here, so this
                    // relies on a CTrackSetting already holding them. The matching source parts
                    // must be non-Nothing.
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                // BwPrint
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                // ColorPrint
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                // ColorSend
                dest.ColorSend.IsSend = source.ColorSend.IsSend;

                // BoxNumberLimit
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

                // Function Limit
                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    // Every FunctionLimit flag from IsEnablePrint through IsEnableFileDownload is
                    // copied directly; only the three EnableXxx2 values below depend on
                    // IsMonochrome.
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload; //V50.10
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload; //V50.10

                    // When IsMonochrome is false, the copy, print and print-send values pass
                    // through unchanged.
                    if (!IsMonochrome)
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        // With IsMonochrome set, each of the three values that equals "BlackOnly"
                        // becomes "All", and any other value, null included, is copied. The ==
                        // comparison is ordinal and case-sensitive. Example: EnableCopy2
                        // "BlackOnly" gives "All", while "blackonly" is copied as it is.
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
                    // The scan and fax-send values are copied the same way whether or not
                    // IsMonochrome is set.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                // Custom Patern
                //V50.02
                dest.CopyCustomPattern.IsEnable = false;
                // Both custom pattern flags are set to false whatever the source holds; no custom
                // pattern data is read from the source.
                dest.ScanCustomPattern.IsEnable = false;

            return dest;
        }

        /// <summary>
        /// Convert TypeCounter
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV50.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // A counter is created only for a null dest, and the ref parameter hands it back to
            // the caller's variable as well as returning it. A non-null dest is overwritten in
            // place.
            if (dest == null)
            {
                dest = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounter();
            }

            // Set Value
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Convert SizeCounter
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV50.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            // ConvertSizeCounter follows the same create-or-overwrite rule as ConvertTypeCounter,
            // applied to SizeCode and Count.
            if (dest == null)
            {
                dest = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounter();
            }

            // Set Value
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }

    }
}
