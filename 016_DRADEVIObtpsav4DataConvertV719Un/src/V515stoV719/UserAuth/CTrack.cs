// Written from the V515stoV79 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V515stoV719.UserAuth
{
    using System;
    using DRADEVIO.bt.psa.v4;

/// <summary>
/// Converts V5.15s track records to V7.19 ones in two ways: as a new collection (CreateCollection),
/// or by overwriting pending entries of an existing collection (MoveCollection). Both ways go
/// through ConvertItem, which calls the setting and counter helpers below.
/// </summary>
public class CTrack
{

    /// <summary>
    /// Builds a new collection with one converted item per source item, in source order, and passes
    /// IsMonochrome on to ConvertTrackSetting. An empty sourceList gives an empty collection.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV515s.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
    {

        DataObjectV719.Device.UserAuth.CTrackInfoCollection ret = new DataObjectV719.Device.UserAuth.CTrackInfoCollection();

        foreach (DataObjectV515s.Device.UserAuth.CTrackInfo sourceItem in sourceList)
        {
            // A null dest makes ConvertItem allocate a new CTrackInfo. For a null source item
            // ConvertItem returns null, and that null is what gets added.
            ret.Add(ConvertItem(sourceItem, null, IsMonochrome));
        }

        return ret;

    }

    /// <summary>
    /// Writes converted source items into existing destination entries instead of appending them.
    /// Destination entries at or after intStartIndex that are flagged Appended or Modified serve as
    /// slots. Source items flagged Appended, Modified or Deleted fill those slots pairwise, in
    /// order. Returns the number of slots written, which is at most the smaller of the two counts.
    /// </summary>
    public static int MoveCollection(DataObjectV515s.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV719.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
    {

        // Indices of the writable destination slots, grown by one element per match. It starts as
        // null, and Array.Resize allocates it on the first match.
        int[] EditIdxList = null;
        // ii counts the slots found; jj counts the slots filled and is the return value.
        int ii = 0;
        int jj = 0;


            // Nothing is scanned when intStartIndex is past .Count - 1. Then no entry changes
            // and 0 is returned.
            if (intStartIndex <= destList.Count - 1)
            {
                // Only indices from intStartIndex to the end are examined, so entries before
                // intStartIndex are never used as slots.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Only Appended and Modified entries become slots; entries with any other flag
                    // are left untouched.
                    switch (destList[i].EditFlag)
                    {
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                            System.Array.Resize(ref EditIdxList, ii + 1);
                            EditIdxList[ii] = i;
                            ii += 1;
                        break;
                    }
                }

                // When no slot was found, sourceList is not read at all, so 0 is returned.
                if (ii > 0)
                {
                    foreach (DataObjectV515s.Device.UserAuth.CTrackInfo sourceItem in sourceList)
                    {
                        // Deleted source items are transferred too, so a deleted source row takes
                        // up a slot. Registered, NotRegistered and error-flagged items are skipped
                        // and take up no slot.
                        switch (sourceItem.EditFlag)
                        {
                            case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted:

                                // This break leaves only the switch. Once every slot is used, the
                                // loop keeps running but ignores each later item.
                                if (jj >= ii) break;
                                // Example: dest flags [Registered, Appended, Modified, Appended]
                                // with intStartIndex 1 give slots [1, 2, 3]. Source flags
                                // [Modified, Registered, Deleted] then write source 0 into dest[1]
                                // and source 2 into dest[2], and 2 is returned. ConvertItem
                                // updates the slot object in place, so its return value is not
                                // kept.
                                ConvertItem(sourceItem, destList[EditIdxList[jj]], IsMonochrome);
                                jj += 1;
                            break;
                        }
                    }
                }
            }

        return jj;

    }

    /// <summary>
    /// Converts one track record. A null source gives null. A null dest gets a new CTrackInfo;
    /// otherwise dest is updated and also returned.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV515s.Device.UserAuth.CTrackInfo source, DataObjectV719.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
    {

        if (source == null)
        {
            return null;
        }

        if (dest == null)
        {
            dest = new DataObjectV719.Device.UserAuth.CTrackInfo();
        }

            // A null ref makes ConvertTrackSetting build a new setting, so dest.TrackSetting is
            // replaced by a fresh object rather than edited in place.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
            // Without a source counter, the TrackCounter that dest already holds is left as it is.
            if (source.TrackCounter != null)
            {
                // The counter and all five of its lists are rebuilt from scratch, so earlier
                // counts in dest are dropped, not merged. The source lists are read without null
                // checks.
                dest.TrackCounter = new DataObjectV719.Device.UserAuth.Parameter.CTrackCounter();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                    int ii = 0;

                    dest.TrackCounter.TotalCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (ii = 0; ii <= source.TrackCounter.TotalCounterList.Count - 1; ii++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[ii], ref refNull2));
                    }

                    dest.TrackCounter.CopyCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (ii = 0; ii <= source.TrackCounter.CopyCounterList.Count - 1; ii++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[ii], ref refNull3));
                    }

                    dest.TrackCounter.PrintCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (ii = 0; ii <= source.TrackCounter.PrintCounterList.Count - 1; ii++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[ii], ref refNull4));
                    }

                    dest.TrackCounter.ScanFaxCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (ii = 0; ii <= source.TrackCounter.ScanFaxCounterList.Count - 1; ii++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[ii], ref refNull5));
                    }

                    dest.TrackCounter.TotalSizeCounterList = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (ii = 0; ii <= source.TrackCounter.TotalSizeCounterList.Count - 1; ii++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[ii], ref refNull6));
                    }

            }

            // The edit flag is mapped by name through CCommon.GetEditFlag; any flag it does not
            // list becomes the enum's default value.
            dest.EditFlag = V515stoV719.Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

        return dest;

    }

    /// <summary>
    /// Copies a V5.15s track setting into dest and allocates dest when it is null; the ref lets the
    /// caller receive the allocated object. source is dereferenced without a check, so it must not
    /// be null. The nested setting objects of dest are written into, not replaced.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV515s.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV719.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
    {

        if (dest == null)
        {
            dest = new DataObjectV719.Device.UserAuth.Parameter.CTrackSetting();
        }

            dest.TrackID = source.TrackID;
            dest.TrackType = source.TrackType;
            dest.TrackName = source.TrackName;
            dest.TrackInfo = source.TrackInfo;
            dest.EnableTrackPassword = source.EnableTrackPassword;
            dest.TrackPassword = source.TrackPassword;

                dest.TotalPrint.Limit = source.TotalPrint.Limit;
                dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                dest.BwPrint.Limit = source.BwPrint.Limit;

                dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                dest.ColorPrint.Limit = source.ColorPrint.Limit;

            //==========================================
            //ColorSend
            //==========================================
            dest.ColorSend.IsSend = source.ColorSend.IsSend;
            //==========================================

                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


                // The FunctionLimit fields ending in 2 are derived, not copied. On a color device,
                // copy, print and print-send depend on the two IsPrint flags; on a monochrome
                // device they are always All.
                if (IsMonochrome == false)
                {

                    // Color permission alone is enough for All. ColorPrint true gives All whatever
                    // BwPrint says, BwPrint true on its own gives BlackOnly, and neither gives
                    // Off. Example: ColorPrint false with BwPrint true yields BlackOnly for all
                    // three fields.
                    if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == true)
                    {
                        dest.FunctionLimit.EnableCopy2 = "All";
                        dest.FunctionLimit.EnablePrintSend2 = "All";
                        dest.FunctionLimit.EnablePrint2 = "All";
                    }
                    else if (source.ColorPrint.IsPrint == false && source.BwPrint.IsPrint == true)
                    {
                        dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                        dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                        dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                    }
                    else if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == false)
                    {
                        dest.FunctionLimit.EnableCopy2 = "All";
                        dest.FunctionLimit.EnablePrintSend2 = "All";
                        dest.FunctionLimit.EnablePrint2 = "All";
                    }
                    else
                    {
                        // Reached only when both IsPrint flags are false.
                        dest.FunctionLimit.EnableCopy2 = "Off";
                        dest.FunctionLimit.EnablePrintSend2 = "Off";
                        dest.FunctionLimit.EnablePrint2 = "Off";
                    }

                    //==========================================
                    //ColorSend
                    //==========================================
                    if (source.ColorSend.IsSend == true)
                    {
                        // Fax send and scan depend only on ColorSend.IsSend: true gives All and
                        // false gives BlackOnly. This step never sets them to Off.
                        dest.FunctionLimit.EnableFaxSend2 = "All";
                        dest.FunctionLimit.EnableScan2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                        dest.FunctionLimit.EnableScan2 = "BlackOnly";
                    }
                    //==========================================

                }
                else
                {
                    // The IsPrint flags are not consulted here, so the three fields become All
                    // even when both IsPrint flags are false.
                    dest.FunctionLimit.EnableCopy2 = "All";
                    dest.FunctionLimit.EnablePrint2 = "All";
                    dest.FunctionLimit.EnablePrintSend2 = "All";

                    //==========================================
                    //ColorSend
                    //==========================================
                    if (source.ColorSend.IsSend == true)
                    {
                        // Uses the same ColorSend rule as the color branch.
                        dest.FunctionLimit.EnableFaxSend2 = "All";
                        dest.FunctionLimit.EnableScan2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                        dest.FunctionLimit.EnableScan2 = "BlackOnly";
                    }
                    //==========================================

                }

            // Custom patterns are always switched off in the converted setting, whatever dest held
            // before.
            dest.CopyCustomPattern.IsEnable = false;
            dest.ScanCustomPattern.IsEnable = false;



        return dest;

    }

    /// <summary>
    /// Copies the counter type and count into dest, creating dest when it is null. ConvertItem
    /// passes a fresh null ref on each call, so each call there returns a new object.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
    {

        if (dest == null)
        {
            dest = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounter();
        }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

        return dest;

    }

    /// <summary>
    /// Size-code counterpart of ConvertTypeCounter, with the same allocation rule.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
    {

        if (dest == null)
        {
            dest = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounter();
        }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        return dest;

    }


}
}
