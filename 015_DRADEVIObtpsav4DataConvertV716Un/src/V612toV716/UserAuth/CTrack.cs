// Written from the V612toV79 copy of this class in DataConvertV79 (020), read as V7.16.

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V612toV716.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V612toV716.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV716;

    /// <summary>
    /// Converts V612 track records, with their settings and counters, into V716 objects.
    /// CreateCollection builds a new list, and MoveCollection overwrites chosen entries of an
    /// existing list. Both go through ConvertItem, which calls ConvertTrackSetting,
    /// ConvertTypeCounter and ConvertSizeCounter.
    /// </summary>
    public class CTrack
    {

#region Conversion


        /// <summary>
        /// Builds a new V716 collection with one entry per source item, in source order. Each entry
        /// is a new object because ConvertItem receives null as dest. A null item in the source
        /// gives a null entry, since ConvertItem returns null for a null source. An empty source
        /// gives an empty collection.
        /// </summary>
        public static DataObjectV716.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV612.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {

            DataObjectV716.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV716.Device.UserAuth.CTrackInfoCollection();
            foreach (DataObjectV612.Device.UserAuth.CTrackInfo item in sourceList)
            {
                destList.Add(ConvertItem(item, null, IsMonochrome));
            }
            return destList;

        } //CreateCollection

        /// <summary>
        /// Writes converted source items over existing entries of destList instead of adding new
        /// ones, and returns how many entries it overwrote. The destList reference itself is not
        /// replaced; only the contents of its items change.
        /// </summary>
        public static int MoveCollection(DataObjectV612.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV716.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {

            // arySoureIndex holds the destList positions that may be overwritten, and saIdx counts
            // them. snIdx counts the source items written so far, which is also the result.
            int[] arySoureIndex = null;
            int saIdx = 0;
            int snIdx = 0;
            // Returns 0 without writing anything when intStartIndex is past the last index of
            // destList.
            if (intStartIndex > destList.Count - 1) { return 0; }
            // Only entries at intStartIndex or later whose flag is Changed or Registered are
            // collected, and the array grows by one for each hit. For example, flags [Registered,
            // Changed, Appended, Registered] with intStartIndex 1 collect positions 1 and 3.
            for (int lp = intStartIndex; lp <= (destList.Count - 1); lp++)
            {
                switch ((destList[lp].EditFlag))
                {
                    case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Changed:
                    case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Registered:
                        System.Array.Resize(ref arySoureIndex, saIdx + 1);
                        arySoureIndex[saIdx] = lp;
                        saIdx += 1;
                    break;
                } //EditFlag
            } //lp
            // With no collected slot the source list is not read at all, and the method returns 0.
            if (saIdx > 0)
            {
                // Source items flagged Registered, Changed or Appended qualify; any other flag is
                // skipped and uses no slot. Continuing the example, source flags [Deleted,
                // Appended, Registered, Changed] behave as follows: the Appended item fills
                // position 1, the Registered item fills position 3, the Changed item is skipped
                // because both slots are used, and 2 is returned.
                foreach (DataObjectV612.Device.UserAuth.CTrackInfo item in sourceList)
                {
                    switch (item.EditFlag)
                    {
                        case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered:
                        case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Changed:
                        case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended:
                            // Each qualifying source item overwrites the next collected target
                            // slot in order; source items beyond the collected slots are not
                            // written.
                            if (snIdx >= saIdx) break;
                            // ConvertItem writes into the existing entry, which keeps its object
                            // identity. Its TrackSetting is replaced by a new object, and its
                            // EditFlag is taken from the source item.
                            ConvertItem(item, destList[arySoureIndex[snIdx]], IsMonochrome);
                            snIdx += 1;
                        break;
                    } //EditFlag
                } //For Each item In sourceList
            } //saIdx
            return snIdx;

        } //MoveCollection
#endregion

#region Conversion Item

        /// <summary>
        /// Converts one track record. A null source gives null and leaves dest untouched. A null
        /// dest is replaced by a new object, which is what is returned. Because dest is not a ref
        /// parameter here, a caller only sees a newly made object through the return value.
        /// </summary>
        public static DataObjectV716.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV612.Device.UserAuth.CTrackInfo source, DataObjectV716.Device.UserAuth.CTrackInfo dest = null, bool IsMonochrome = false)
        {
            if (source == null) { return null; }

            if (dest == null)
            {
                dest = new DataObjectV716.Device.UserAuth.CTrackInfo();
            }
                // refNull1 is passed as null, so ConvertTrackSetting always builds a new setting
                // object. Any TrackSetting that dest already had is replaced rather than updated.
                DataObjectV716.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome: IsMonochrome);
                // When the source has no counter, dest.TrackCounter is left as it was, so a reused
                // dest keeps its old counters. Otherwise a new counter object is built, and its
                // five lists are rebuilt from the source lists in order.
                if (source.TrackCounter != null)
                {
                    dest.TrackCounter = new DataObjectV716.Device.UserAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                        //TotalCounterList
                        int idx = 0;
                        dest.TrackCounter.TotalCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each of the five loops runs from 0 to Count - 1, so an empty source list
                        // leaves an empty new list. Each element becomes a new V716 counter
                        // because a null ref is passed.
                        for (idx = 0; idx <= source.TrackCounter.TotalCounterList.Count - 1; idx++)
                        {
                            DataObjectV716.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[idx], ref refNull2));
                        }
                        //CopyCounterList
                        dest.TrackCounter.CopyCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (idx = 0; idx <= source.TrackCounter.CopyCounterList.Count - 1; idx++)
                        {
                            DataObjectV716.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[idx], ref refNull3));
                        }
                        //PrintCounterList
                        dest.TrackCounter.PrintCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (idx = 0; idx <= source.TrackCounter.PrintCounterList.Count - 1; idx++)
                        {
                            DataObjectV716.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[idx], ref refNull4));
                        }
                        //ScanFaxCounterList
                        dest.TrackCounter.ScanFaxCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (idx = 0; idx <= source.TrackCounter.ScanFaxCounterList.Count - 1; idx++)
                        {
                            DataObjectV716.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[idx], ref refNull5));
                        }
                        //TotalSizeCounterList
                        dest.TrackCounter.TotalSizeCounterList = new DataObjectV716.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (idx = 0; idx <= source.TrackCounter.TotalSizeCounterList.Count - 1; idx++)
                        {
                            DataObjectV716.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[idx], ref refNull6));
                        }
                } //source.TrackCounter
                // EditFlag is mapped from the V612 enum to the V716 enum through
                // CCommon.GetEditFlag rather than assigned, because the two enums are separate
                // types.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;


        }


        /// <summary>
        /// Copies a track setting field by field into dest, creating dest if it is null. Its nested
        /// objects (TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit) are
        /// written without being created, so they must already exist on dest. The ref lets a caller
        /// that passes its own variable receive the created object.
        /// </summary>
        public static DataObjectV716.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV612.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV716.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome = false)
        {
            if (dest == null)
            {
                dest = new DataObjectV716.Device.UserAuth.Parameter.CTrackSetting();
            }
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                // TrackPassword is copied as stored, with no transformation, next to the
                // EnableTrackPassword switch.
                dest.TrackPassword = source.TrackPassword;
                dest.AccountStop = source.AccountStop;
                //TotalPrint
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                //BwPrint
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;
                //ColorPrint
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;
                //ColorSend
                dest.ColorSend.IsSend = source.ColorSend.IsSend;
                //BoxNumberLimit
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    // Both forms of the box-number limit (IsLimitOn/Limit and LimitOn/LimitValue)
                    // are copied, so each keeps its own source value.
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
                //FunctionLimit
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                    // For color targets the copy, print and print-send limits pass through
                    // unchanged. For monochrome targets only the exact value "BlackOnly" is
                    // changed, to "All"; every other value, null included, passes through. For
                    // example, EnableCopy2 "BlackOnly" becomes "All", while "Off" stays "Off".
                    if (IsMonochrome == false)
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        //copy
                        if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        } //source.FunctionLimit.EnableCopy2 = "BlackOnly"
                        //print
                        if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        }
                        //sendprint
                        if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                        }
                    } //IsMonochrome
                    // Scan and fax-send limits are copied unchanged in both branches, since the
                    // BlackOnly mapping covers only copy, print and print send.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
            return dest;
        }

        /// <summary>
        /// Copies one type counter's CounterType and Count into dest, creating dest when it is
        /// null. Count is taken as is, with no range check.
        /// </summary>
        public static DataObjectV716.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV612.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV716.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounter();
            }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
                return dest;
        }

        /// <summary>
        /// Same pattern for size counters: SizeCode and Count are copied one to one into dest,
        /// which is created when null.
        /// </summary>
        public static DataObjectV716.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV612.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV716.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV716.Device.UserAuth.Parameter.CSizeCounter();
            }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
                return dest;
        }

#endregion

    }
}
