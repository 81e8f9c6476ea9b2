
/*
 * Converts usage-tracking entries from the V611 device objects into V711 ones, including each
 * entry's settings, counters and edit flag. CreateCollection builds a new V711 list by passing
 * every source entry to ConvertItem with no target. MoveCollection instead reuses existing V711
 * slots flagged Deleted or Modified and hands them to ConvertItem to overwrite. ConvertItem passes
 * the setting block to ConvertTrackSetting and each counter to ConvertTypeCounter or
 * ConvertSizeCounter, and maps the edit flag through CCommon.GetEditFlag. IsMonochrome is passed
 * down unchanged until ConvertTrackSetting, the only place where it changes a value.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V611toV711.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V611toV711.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV711;

    /// <summary>
    /// Converts per-account usage-tracking data from the V611 device objects to the V711 ones,
    /// either as new entries or by overwriting existing ones.
    /// </summary>
    public class CTrack
    {


        /// <summary>
        /// Builds a fresh V711 list with one converted entry per source entry, in source order. No
        /// target is passed, so ConvertItem allocates a new item each time. A null source entry
        /// yields a null element in the result rather than being skipped.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV611.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {
            DataObjectV711.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV711.Device.UserAuth.CTrackInfoCollection();

            foreach (DataObjectV611.Device.UserAuth.CTrackInfo source in sourceList)
            {
                destList.Add(ConvertItem(source, null, IsMonochrome));
            }

            return destList;
        }

        /// <summary>
        /// Overwrites existing V711 entries in place and returns how many source entries were
        /// written.
        /// </summary>
        public static int MoveCollection(DataObjectV611.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV711.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {
            // destIndex starts null; Array.Resize on a null array creates a new one, so the first
            // match gives a one-element array and each later match grows it by one.
            int[] destIndex = null;
            // editFlagIndex counts the reusable slots found. sourceIndex counts the source entries
            // written and is also the next position in destIndex, so it never exceeds
            // editFlagIndex.
            int editFlagIndex = 0;
            int sourceIndex = 0;
            int i = default(int);

                // Nothing is done when intStartIndex is past the last index of destList.
                if (intStartIndex <= (destList.Count - 1))
                {
                    // Only indices from intStartIndex to the end are scanned, so slots before
                    // intStartIndex are never overwritten.
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        switch (destList[i].EditFlag)
                        {
                            // Slots flagged Deleted or Modified are treated as free to overwrite;
                            // slots with any other flag are kept as they are. Example: destination
                            // flags [Registered, Deleted, Modified, Registered] with intStartIndex
                            // 0 give destIndex [1, 2].
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                                System.Array.Resize(ref destIndex, editFlagIndex + 1);

                                destIndex[editFlagIndex] = i;
                                editFlagIndex = editFlagIndex + 1;
                            break;
                        }
                    }

                    // With no reusable slot, sourceList is not read at all and the method returns
                    // 0.
                    if (editFlagIndex > 0)
                    {
                        DataObjectV611.Device.UserAuth.CTrackInfo source = default(DataObjectV611.Device.UserAuth.CTrackInfo);

                        foreach (var source_ in sourceList)
                        {
                            source = (DataObjectV611.Device.UserAuth.CTrackInfo)source_;
                            // Only source entries flagged Registered, Appended or Modified are
                            // carried over. Others, such as Deleted or NotRegistered, are passed
                            // over without using a slot.
                            switch (source.EditFlag)
                            {
                                case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    // This break leaves the switch, not the foreach, so once every
                                    // slot is used the loop still runs to the end but writes
                                    // nothing more. Continuing the example, source flags
                                    // [Appended, NotRegistered, Modified, Registered] fill slot 1
                                    // with entry 0 and slot 2 with entry 2, skip entry 3, and
                                    // return 2.
                                    if (sourceIndex >= editFlagIndex) break;
                                    // ConvertItem writes into the existing V711 object, so the
                                    // list keeps the same item at that index. Its contents,
                                    // including its edit flag, are replaced by the source's.
                                    ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfo)source, destList[destIndex[sourceIndex]], IsMonochrome);

                                    sourceIndex = sourceIndex + 1;
                                break;
                            }
                        }
                    }
                }

            // The result is the number of source entries written, which is at most the number of
            // reusable slots found.
            return sourceIndex;
        }

        /// <summary>
        /// Fills dest from source, or fills a new V711 item when dest is null, and returns it. A
        /// null source returns null without touching dest.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV611.Device.UserAuth.CTrackInfo source, DataObjectV711.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
        {
            if ((source == null))
            {
                return null;
            }

            if ((dest == null))
            {
                dest = new DataObjectV711.Device.UserAuth.CTrackInfo();
            }

                // Passing a null reference makes ConvertTrackSetting create a new setting object,
                // so an existing dest.TrackSetting is replaced rather than updated in place.
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                dest.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);

                // When the source has no counter block, dest.TrackCounter is left untouched: null
                // for a new item, or whatever a reused item already held.
                if (!(source.TrackCounter == null))
                {
                    // A new counter block is built each time, so counters from a reused item are
                    // discarded, not merged.
                    dest.TrackCounter = new DataObjectV711.Device.UserAuth.Parameter.CTrackCounter();

                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                        int i = 0;

                        // Each of the four type-counter lists and the size-counter list is rebuilt
                        // in source order. An empty source list gives an empty, non-null list.
                        dest.TrackCounter.TotalCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                        }

                        dest.TrackCounter.CopyCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                        }

                        dest.TrackCounter.PrintCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                        }

                        dest.TrackCounter.ScanFaxCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                        }


                        dest.TrackCounter.TotalSizeCounterList = new DataObjectV711.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                        }
                }

                // The edit flag is mapped to the V711 enumeration, not copied as a raw value.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// Copies the track setting field by field into dest, creating dest when it is null, and
        /// returns the same object through both the ref parameter and the return value. Source and
        /// its nested parts are read without null checks.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV611.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV711.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
        {
            if ((dest == null))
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

                    // The nested objects of dest (TotalPrint, BwPrint, ColorPrint, ColorSend,
                    // BoxNumberLimit, FunctionLimit) are written into, not created, so they must
                    // already exist on dest.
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
                    // IsMonochrome affects only the copy, print and print-send limits; every other
                    // field is copied the same way in both cases.
                    if (!IsMonochrome)
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        // For a monochrome target the exact string "BlackOnly" is widened to
                        // "All", and any other value, including null, is copied unchanged. For
                        // example, EnableCopy2 "BlackOnly" becomes "All" when IsMonochrome is
                        // true, but stays "BlackOnly" when it is false.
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
                    // Scan and fax-send limits are copied outside the IsMonochrome branch, so they
                    // pass through unchanged in both cases.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

            return dest;
        }

        /// <summary>
        /// Copies the counter type and count into dest, creating dest when it is null. ConvertItem
        /// always passes a null target, so each call there returns a new object.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV611.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV711.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if ((dest == null))
            {
                dest = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// Copies the size code and count into dest, creating dest when it is null. As with
        /// ConvertTypeCounter, ConvertItem always passes a null target.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV611.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV711.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if ((dest == null))
            {
                dest = new DataObjectV711.Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }

    }
}
