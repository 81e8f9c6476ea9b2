// Written from the V64toV77 copy of this class in DataConvertV77 (019), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V64toV719.UserAuth
{
    using SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth;
    using DstUserAuth = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common;
    using DstCommon = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

    /// <summary>
    /// Converts V64 track data into V719 track objects, either into a new collection or into
    /// entries already present in a V719 collection.
    /// </summary>
    public class CTrack
    {

        /// <summary>
        /// Builds a new V719 collection with one converted entry per source entry, in source order.
        /// Every entry is built fresh because ConvertItem gets a null target, and IsMonochrome is
        /// passed down to the setting conversion.
        /// </summary>
        public static DstUserAuth.CTrackInfoCollection CreateCollection(SrcUserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {
            DstUserAuth.CTrackInfoCollection destList = new DstUserAuth.CTrackInfoCollection();
            foreach (SrcUserAuth.CTrackInfo help in sourceList)
            {
                destList.Add(ConvertItem(help, null, IsMonochrome));
            }
            return destList;
        }

        /// <summary>
        /// Writes converted source entries into existing destList entries from intStartIndex on and
        /// returns how many were written. For example, destination flags Registered, Appended,
        /// Deleted, Modified with intStartIndex 0 give targets 1 and 3. Source flags Appended,
        /// Deleted, Registered, Modified then put source 0 into index 1 and source 2 into index 3.
        /// Source 3 is skipped, and 2 is returned.
        /// </summary>
        public static int MoveCollection(SrcUserAuth.CTrackInfoCollection sourceList, ref DstUserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {
            // This array grows by one element per target found; Array.Resize on the initial null
            // creates a one-element array.
            int[] arrInt = null;
            int count = 0;
            // i counts the entries written and is the return value, so it stays 0 when nothing is
            // written.
            int i = 0;
            int j = default(int);
            // This is a local alias of destList, so converting into its entries changes the
            // caller's entries in place.
            DstUserAuth.CTrackInfoCollection destListTemp = destList;
            // This only runs when intStartIndex is not past the last index of destList.
            // Otherwise nothing is converted and 0 is returned.
            if (intStartIndex <= destListTemp.Count - 1)
            {
                // Collects, in ascending order, the index of every Appended or Modified entry from
                // intStartIndex to the end, so targets are filled front to back.
                for (j = intStartIndex; j <= destListTemp.Count - 1; j++)
                {
                    switch (destListTemp[j].EditFlag)
                    {
                        case DstCommon.CEnumDefine.EEditFlag.Appended:
                        case DstCommon.CEnumDefine.EEditFlag.Modified:
                            System.Array.Resize(ref arrInt, count + 1);
                            arrInt[count] = j;
                            count += 1;
                        break;
                    }
                }
                // With no target index there is nowhere to write, so sourceList is not enumerated
                // at all.
                if (count > 0)
                {
                    foreach (SrcUserAuth.CTrackInfo help in sourceList)
                    {
                        switch (help.EditFlag)
                        {
                            case SrcCommon.CEnumDefine.EEditFlag.Registered:
                            case SrcCommon.CEnumDefine.EEditFlag.Appended:
                            case SrcCommon.CEnumDefine.EEditFlag.Modified:
                                // Source entries with NORMAL, ADD or UPDATE are paired in order
                                // with the collected destination entries, so the first such source
                                // entry fills the first ADD or UPDATE destination entry. Such
                                // source entries beyond the collected indices are not written.
                                if (i >= count) break;
                                // Passing the existing entry converts into it rather than creating
                                // a new one; the return value is not needed because the entry
                                // already sits in destList.
                                ConvertItem(help, destListTemp[arrInt[i]], IsMonochrome);
                                i += 1;
                            break;
                        }
                    }
                }
            }
            // Clears only the local alias; destList and the entries converted into it are not
            // affected.
            destListTemp = null;
            return i;
        }

        /// <summary>
        /// Converts one track entry. A null source gives null; otherwise the method fills dest, or
        /// a new entry when dest is null, and returns it. The counter lists are rebuilt only when
        /// the source has a counter.
        /// </summary>
        public static DstUserAuth.CTrackInfo ConvertItem(SrcUserAuth.CTrackInfo source, DstUserAuth.CTrackInfo dest, bool IsMonochrome)
        {
            if (source == null) { return null; }
            if (dest == null) { dest = new DstUserAuth.CTrackInfo(); }
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                // refNull1 is null, so ConvertTrackSetting builds a new setting object; any
                // setting dest already had is replaced, not updated.
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
                // When the source has no counter, dest keeps whatever TrackCounter it already had.
                if (source.TrackCounter != null)
                {
                    // A new counter object is created and each list is rebuilt from scratch, so
                    // old counts are never merged with the source counts.
                    dest.TrackCounter = new DstUserAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                        int i = 0;
                        dest.TrackCounter.TotalCounterList = new DstUserAuth.Parameter.CTypeCounterCollection();
                        // Each source counter becomes a new V719 counter and list order is kept.
                        // Every source list must be non-null, while an empty one leaves its V719
                        // list empty.
                        for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                        }
                        dest.TrackCounter.CopyCounterList = new DstUserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                        }
                        dest.TrackCounter.PrintCounterList = new DstUserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                        }
                        dest.TrackCounter.ScanFaxCounterList = new DstUserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                        }
                        // Size counters use their own collection type and converter, which copies
                        // the size code and the count.
                        dest.TrackCounter.TotalSizeCounterList = new DstUserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                        }
                }
                // The flag is mapped through the shared edit flag table, so a V64 value with no
                // case there becomes the V719 default.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                // The counter-clear request is copied whether or not the source had a counter.
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// Copies each track setting field from source into dest, creating dest when it is null,
        /// and returns it. Only the copy, print and print-send limit strings are adjusted for
        /// monochrome devices; all other fields are copied as they are.
        /// </summary>
        public static DstUserAuth.Parameter.CTrackSetting ConvertTrackSetting(SrcUserAuth.Parameter.CTrackSetting source, ref DstUserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
        {
            if (dest == null) { dest = new DstUserAuth.Parameter.CTrackSetting(); }
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
                dest.AccountStop = source.AccountStop;
                    // The limit groups are written into nested objects of dest and read from
                    // nested objects of source, so all of them must exist before this runs.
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
                    // On a color device the copy, print and print-send limit strings are copied
                    // unchanged.
                    if (IsMonochrome == false)
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        //---------Start　Change 2013/02/25 For FT ; No.4-(2) option----------
                        if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                        {
                            // On a monochrome device a BlackOnly limit is widened to All. For
                            // example, EnableCopy2 BlackOnly becomes All, while any other value is
                            // copied as it is.
                            dest.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        }

                        //---------Start　Change 2013/02/25 For FT ; No.4-(2) option----------
                        if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        }

                        //---------Start　Change 2013/02/25 For FT ; No.4-(2) option----------
                        if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                        }
                    }
                    //セキュリティ対応 & AIO-001
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    // Scan and fax-send limits are copied the same way whether or not the device
                    // is monochrome.
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
            return dest;
        }

        /// <summary>
        /// Copies the counter type and count into dest, creating dest when it is null. Callers in
        /// this class always pass a null dest, so each call yields a new counter.
        /// </summary>
        public static DstUserAuth.Parameter.CTypeCounter ConvertTypeCounter(SrcUserAuth.Parameter.CTypeCounter source, ref DstUserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null) { dest = new DstUserAuth.Parameter.CTypeCounter(); }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Same pattern as ConvertTypeCounter, here for the size code and count.
        /// </summary>
        public static DstUserAuth.Parameter.CSizeCounter ConvertSizeCounter(SrcUserAuth.Parameter.CSizeCounter source, ref DstUserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null) { dest = new DstUserAuth.Parameter.CSizeCounter(); }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }

    }

}
