// Written from the V65toV79 copy of this class in DataConvertV79 (020), read as V7.16.

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V65toV716.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter;

    /// <summary>
    /// Converts V65 track information, meaning settings plus counters, into V716 objects. It either
    /// builds a new collection or overwrites chosen entries of an existing V716 collection, and
    /// IsMonochrome is passed down to the setting conversion at every level.
    /// </summary>
    public class CTrack
    {

#region CreateCollection
        /// <summary>
        /// Builds a fresh V716 collection with one converted entry per source entry, in source
        /// order; each entry is a new object because ConvertItem is given a null destination. An
        /// empty source yields an empty collection, and a null source entry becomes a null entry,
        /// since ConvertItem returns null for it.
        /// </summary>
        public static DataObjectV716.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV65.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {
            DataObjectV716.Device.UserAuth.CTrackInfoCollection destUnit = new DataObjectV716.Device.UserAuth.CTrackInfoCollection();
            foreach (DataObjectV65.Device.UserAuth.CTrackInfo source in sourceList)
            {
                destUnit.Add(ConvertItem(source, null, IsMonochrome));
            }
            return destUnit;
        }
#endregion

#region MoveCollection
        /// <summary>
        /// Overwrites existing V716 entries in place instead of appending. It first records the
        /// indexes, from intStartIndex on, of destination entries whose EditFlag is Appended, then
        /// fills those slots in order with the V65 entries flagged Appended or Modified, and
        /// returns how many slots were written. The collection itself is not replaced; only the
        /// entries found are rewritten.
        /// </summary>
        public static int MoveCollection(DataObjectV65.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV716.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {

            int i = default(int);
            // Grows by one element per matching slot via Array.Resize, which creates the array on
            // the first match since it starts null; intArrayCounter tracks how many slots it
            // holds.
            int[] intArrayIndex = null;
            int intArrayCounter = 0;
            // Counts source entries written so far; it is both the next slot to use in
            // intArrayIndex and the return value.
            int intAddCounter = 0;

                // When intStartIndex is past the last index, nothing is updated and 0 is
                // returned.
                if (intStartIndex <= destList.Count - 1)
                {
                    for (i = intStartIndex; i <= (destList.Count - 1); i++)
                    {
                        // Only destination entries flagged Appended are chosen as targets; entries
                        // with any other flag are left as they are.
                        switch (destList[i].EditFlag)
                        {
                            case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Appended:
                                System.Array.Resize(ref intArrayIndex, intArrayCounter + 1);
                                intArrayIndex[intArrayCounter] = i;
                                intArrayCounter += 1;
                            break;
                        }
                    }
                    // With no target slots the source list is not read at all and 0 is returned.
                    if (intArrayCounter > 0)
                    {
                        // Example: destination flags Registered, Appended, Registered, Appended
                        // with intStartIndex 0 give slots 1 and 3. Source flags Modified, Deleted,
                        // Appended, Appended then write the first source entry into slot 1 and the
                        // third into slot 3, and the Deleted one is skipped. No slot is left for
                        // the fourth, so 2 is returned.
                        foreach (DataObjectV65.Device.UserAuth.CTrackInfo obj2 in sourceList)
                        {
                            switch (obj2.EditFlag)
                            {
                                case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    // This break only leaves the switch, so the loop keeps walking
                                    // the rest of sourceList but writes nothing more once every
                                    // slot is used.
                                    if (intAddCounter >= intArrayCounter) break;
                                    // ConvertItem rewrites the existing destination object in
                                    // place, including its EditFlag, which then takes the source
                                    // entry's flag; the returned reference is that same object and
                                    // is not needed here.
                                    ConvertItem(obj2, destList[intArrayIndex[intAddCounter]], IsMonochrome);
                                    intAddCounter += 1;
                                break;
                            }
                        }
                    }
                }
            return intAddCounter;
        }
#endregion

#region ConvertItem
        /// <summary>
        /// Converts one entry into dest, or into a new object when dest is null, and returns that
        /// object; a null source returns null and leaves dest untouched. When dest is given, only
        /// the members assigned below are replaced, and TrackCounter is kept as it was if the
        /// source has none.
        /// </summary>
        public static DataObjectV716.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV65.Device.UserAuth.CTrackInfo source, DataObjectV716.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
        {
            int i = default(int);
            if (source == null)
            {
                return null;
            }
            if (dest == null)
            {
                dest = new DataObjectV716.Device.UserAuth.CTrackInfo();
            }
                // A null local is passed by ref so ConvertTrackSetting always builds a new setting
                // object; a reused dest therefore gets a fresh TrackSetting rather than an updated
                // one.
                DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
                // Reads as (source.TrackCounter == null) == false, that is, the counters are
                // converted only when the source has them.
                if (source.TrackCounter == null == false)
                {
                    // A new counter object replaces any existing one. Each of the five counter
                    // lists below is rebuilt as a new collection holding new copies of the source
                    // items in the same order, and a source list with zero items leaves an empty
                    // collection.
                    dest.TrackCounter = new DataObjectV716.Device.UserAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                        i = 0;
                        dest.TrackCounter.TotalCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // The bound Count - 1 with <= visits indexes 0 through Count - 1; for an
                        // empty list the bound is -1 and the loop body never runs.
                        for (i = 0; i <= (source.TrackCounter.TotalCounterList.Count - 1); i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                        }

                        dest.TrackCounter.CopyCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= (source.TrackCounter.CopyCounterList.Count - 1); i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                        }

                        dest.TrackCounter.PrintCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= (source.TrackCounter.PrintCounterList.Count - 1); i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                        }

                        dest.TrackCounter.ScanFaxCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= (source.TrackCounter.ScanFaxCounterList.Count - 1); i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                        }

                        // Size counters go through ConvertSizeCounter, which copies SizeCode and
                        // Count. The four type-counter lists above copy CounterType and Count
                        // instead.
                        dest.TrackCounter.TotalSizeCounterList = new DataObjectV716.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= (source.TrackCounter.TotalSizeCounterList.Count - 1); i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                        }

                }

                // The flag is mapped by name through CCommon; when MoveCollection reuses a slot
                // flagged Appended, this overwrites that flag with the source entry's.
                dest.EditFlag = DataConvertV716.UnityToUnity.V65toV716.Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }
#endregion

#region ConvertTrackSetting
        /// <summary>
        /// Copies a V65 track setting into dest and returns it, creating dest when it is null;
        /// because dest is a ref parameter, a created object is also written back to the caller's
        /// variable. Nested setting objects of dest are not replaced: their listed fields are
        /// assigned one by one.
        /// </summary>
        public static DataObjectV716.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV65.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV716.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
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
                dest.TrackPassword = source.TrackPassword;
                //Add V32 Start
                //Action1: SetAccountStopForEveryone
                dest.AccountStop = source.AccountStop;
                //Add V32 End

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
                    // In colour mode the three values pass through unchanged. In monochrome mode
                    // only the exact, case-sensitive string "BlackOnly" is turned into "All", and
                    // any other value, including null, is copied as is. For example, EnableCopy2
                    // "BlackOnly" with IsMonochrome true becomes "All".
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
                    // Scan and fax-send limits are copied the same way whatever IsMonochrome is.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

            return dest;
        }
#endregion

#region ConvertTypeCounter
        /// <summary>
        /// Copies CounterType and Count into dest, creating it when null; callers in this file pass
        /// a null local, so every call here yields a new counter.
        /// </summary>
        public static DataObjectV716.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV65.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV716.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }
#endregion

#region ConvertSizeCounter
        /// <summary>
        /// Same pattern as ConvertTypeCounter, for the size-keyed counters.
        /// </summary>
        public static DataObjectV716.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV65.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV716.Device.UserAuth.Parameter.CSizeCounter dest)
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
