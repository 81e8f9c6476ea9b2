/*
 * Converts track records from the V66 data objects into V79 ones, in the same pattern as the user
 * conversion. CreateCollection appends one newly converted entry per source entry. MoveCollection
 * overwrites flagged V79 entries at or after a start index with matching source entries.
 * ConvertItem builds or fills a single V79 track, handing the settings block to
 * ConvertTrackSetting and each counter element to ConvertTypeCounter or ConvertSizeCounter.
 * IsMonochrome only changes how ConvertTrackSetting maps the copy, print and print-send limits.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V66toV79.UserAuth
{

    /// <summary>
    /// Holds no state: every member is static and depends only on its arguments.
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// Keeps source order. A null source entry yields a null entry, because ConvertItem returns
        /// null for it.
        /// </summary>
        public static DataObjectV79.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV66.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {
            DataObjectV79.Device.UserAuth.CTrackInfoCollection targetList = new DataObjectV79.Device.UserAuth.CTrackInfoCollection();
            foreach (DataObjectV66.Device.UserAuth.CTrackInfo item in sourceList)
            {
                targetList.Add(ConvertItem(item, null, IsMonochrome));
            }
            return targetList;
        }

        /// <summary>
        /// Updates existing destList entries in place and returns how many were converted. The
        /// result is 0 when intStartIndex is at or past destList.Count, or when no entry from there
        /// on is flagged Appended or Modified.
        /// </summary>
        public static int MoveCollection(DataObjectV66.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV79.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {
            int[] aryNewIndex = null;
            int intNewCount = 0;
            int intCount = 0;
                if (intStartIndex <= (destList.Count - 1))
                {
                    // Records, in order, the index of each destination entry flagged Appended or
                    // Modified. The null array is created by the first Array.Resize.
                    for (int i = intStartIndex; i <= (destList.Count - 1); i++)
                    {
                        switch (destList[i].EditFlag)
                        {
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                                System.Array.Resize(ref aryNewIndex, intNewCount + 1);
                                aryNewIndex[intNewCount] = i;
                                intNewCount += 1;
                            break;
                        }
                    }
                    if (intNewCount > 0)
                    {
                        // Pairs qualifying source entries with the recorded slots in order. For
                        // example, with slots [2, 5] and source flags Appended, Modified,
                        // Registered, the Appended entry fills slot 2 and the Registered entry
                        // fills slot 5. The method then returns 2.
                        foreach (DataObjectV66.Device.UserAuth.CTrackInfo item in sourceList)
                        {
                            if (intCount >= intNewCount)
                            {
                                break;
                            }
                            // Only source entries flagged Registered, Appended or Deleted use up a
                            // slot. Entries with other flags are skipped without advancing
                            // intCount.
                            switch (item.EditFlag)
                            {
                                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                    // ConvertItem fills the existing destination object, so its
                                    // return value is not needed.
                                    ConvertItem(item, destList[aryNewIndex[intCount]], IsMonochrome);
                                    intCount += 1;
                                break;
                            }
                        }
                    }
                }
            return intCount;
        }

        public static DataObjectV79.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV66.Device.UserAuth.CTrackInfo source, DataObjectV79.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
        {
            // A null source returns null and leaves dest untouched. A null dest gets a new V79
            // track object.
            if (source == null) { return null; }
            if (dest == null) { dest = new DataObjectV79.Device.UserAuth.CTrackInfo(); }
                // The null ref makes ConvertTrackSetting allocate a new settings object. This
                // replaces dest.TrackSetting instead of updating it in place.
                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
                // When source.TrackCounter is null, dest.TrackCounter keeps its previous value.
                // Otherwise a new counter object replaces it.
                if (source.TrackCounter != null)
                {
                    dest.TrackCounter = new DataObjectV79.Device.UserAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                        int intIndexLoop = 0;
                        dest.TrackCounter.TotalCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each of the five counter lists is rebuilt in source order, with one new
                        // V79 counter per element, so no counter object is shared with the source.
                        for (intIndexLoop = 0; intIndexLoop <= source.TrackCounter.TotalCounterList.Count - 1; intIndexLoop++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[intIndexLoop], ref refNull2));
                        }
                        dest.TrackCounter.CopyCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intIndexLoop = 0; intIndexLoop <= source.TrackCounter.CopyCounterList.Count - 1; intIndexLoop++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[intIndexLoop], ref refNull3));
                        }
                        dest.TrackCounter.PrintCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intIndexLoop = 0; intIndexLoop <= source.TrackCounter.PrintCounterList.Count - 1; intIndexLoop++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[intIndexLoop], ref refNull4));
                        }
                        dest.TrackCounter.ScanFaxCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intIndexLoop = 0; intIndexLoop <= source.TrackCounter.ScanFaxCounterList.Count - 1; intIndexLoop++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intIndexLoop], ref refNull5));
                        }
                        dest.TrackCounter.TotalSizeCounterList = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (intIndexLoop = 0; intIndexLoop <= source.TrackCounter.TotalSizeCounterList.Count - 1; intIndexLoop++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intIndexLoop], ref refNull6));
                        }
                }
                // The two versions use separate edit-flag enum types, so the shared helper
                // translates the value instead of assigning it.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// Copies the V66 track settings into dest, allocating dest when null, and returns it.
        /// Nested parts are written into the objects dest already holds, and source must be
        /// non-null. Unlike the user settings conversion, it does not set IsEnablePrint,
        /// IsEnableScan, IsEnablePrintSend, IsEnableCopy or IsEnableFaxSend.
        /// </summary>
        public static DataObjectV79.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV66.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV79.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
        {
            if (dest == null) { dest = new DataObjectV79.Device.UserAuth.Parameter.CTrackSetting(); }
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
                    // On a monochrome device a "BlackOnly" value for copy, print or print-send
                    // becomes "All", and any other value is kept. On a colour device all three are
                    // copied as they are.
                    if (IsMonochrome == false)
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
                    // The scan and fax-send limits do not depend on IsMonochrome.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
            return dest;
        }

        /// <summary>
        /// Copies the counter type and count, creating dest when the caller passes null. The object
        /// is stored through the ref and returned.
        /// </summary>
        public static DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV66.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null) { dest = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounter(); }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Same pattern as ConvertTypeCounter, but it carries the size code instead of a counter
        /// type.
        /// </summary>
        public static DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV66.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null) { dest = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounter(); }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }

    }

}
