
/*
 * Converts V512s track records, with their settings and usage counters, into the V711 object
 * model. CreateCollection builds a new V711 collection from every source item. MoveCollection
 * instead writes qualifying source items over selected existing slots of a V711 collection. Both
 * hand each item to ConvertItem, which calls ConvertTrackSetting for the settings and
 * ConvertTypeCounter or ConvertSizeCounter for each counter entry. The IsMonochrome flag is passed
 * down this chain and only changes how ConvertTrackSetting fills the FunctionLimit strings; every
 * method is static and no state is shared between calls.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V512stoV711.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;

public class CTrack
{


    /// <summary>
    /// Converts each source item, in enumeration order, into a new V711 item, so the result has the
    /// same count and order as sourceList. A null entry in sourceList yields a null entry in the
    /// result, because ConvertItem returns null for a null source.
    /// </summary>
    public static DataObjectV711.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV512s.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
    {
        DataObjectV711.Device.UserAuth.CTrackInfoCollection lList = new DataObjectV711.Device.UserAuth.CTrackInfoCollection();
        foreach (DataObjectV512s.Device.UserAuth.CTrackInfo item in sourceList)
        {
            lList.Add(ConvertItem(item, null, IsMonochrome));
        }
        return lList;
    }

    /// <summary>
    /// Overwrites existing destination objects in place rather than adding entries, so destList
    /// keeps its count, and returns how many source items were written. Example: destList has 5
    /// entries, intStartIndex is 2, and entries 2 and 4 are flagged Appended, so idx becomes [2,
    /// 4]. With three source items flagged Registered, Modified or Deleted, the first two are
    /// converted into destList[2] and destList[4], and 2 is returned.
    /// </summary>
    public static int MoveCollection(DataObjectV512s.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV711.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
    {
        int[] idx = null;
        int idxCount = 0;
        int intCounter = 0;

            // Nothing is moved, and 0 is returned, when intStartIndex is past the last index of
            // destList.
            if (!(intStartIndex > (destList.Count - 1)))
            {
                // Collects, in ascending order, the index of every slot from intStartIndex onward
                // whose V711 flag is Appended; only these slots can receive source data.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                            // The array starts as null and grows by one element per match, so idx
                            // always holds exactly idxCount entries.
                            System.Array.Resize(ref idx, idxCount + 1);
                            idx[idxCount] = i;
                            idxCount = idxCount + 1;
                        break;
                    }
                }

                if (0 < idxCount)
                {
                    // Once every collected slot is used, the remaining qualifying
                    // source items are not written.
                    foreach (DataObjectV512s.Device.UserAuth.CTrackInfo item in sourceList)
                    {
                        // Only source items flagged Registered, Modified or Deleted are written;
                        // an item with any other flag is passed over without using a slot.
                        switch (item.EditFlag)
                        {
                            case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                if (intCounter >= idxCount) break;
                                // ConvertItem fills the existing destination object in place, so
                                // its return value is not needed; intCounter then points at the
                                // next free slot.
                                ConvertItem(item, destList[idx[intCounter]], IsMonochrome);
                                intCounter = intCounter + 1;
                                break;
                            default:
                                //nop
                            break;
                        }
                    }

                }
                else
                {
                    //nop
                }
            }
            else
            {
                //nop
            }

        return intCounter;
    }

    /// <summary>
    /// Fills dest, or a new object when dest is null, from source and returns it. A null source
    /// returns null and leaves dest untouched. Members of dest not assigned here keep their prior
    /// values.
    /// </summary>
    public static DataObjectV711.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV512s.Device.UserAuth.CTrackInfo source, DataObjectV711.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
    {
        if ((source == null)) { return null; }
        if ((dest == null))
        {
            dest = new DataObjectV711.Device.UserAuth.CTrackInfo();
        }
            // Passing a null reference makes ConvertTrackSetting build a new setting object, so
            // dest.TrackSetting is replaced on every call rather than updated in place.
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
            // When source has no counter block, dest.TrackCounter is left as it was. Otherwise it
            // is replaced by a new object whose five lists are rebuilt from the source lists,
            // keeping their order and counts.
            if ((source.TrackCounter != null))
            {
                dest.TrackCounter = new DataObjectV711.Device.UserAuth.Parameter.CTrackCounter();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                    int count = 0;
                    dest.TrackCounter.TotalCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (count = 0; count <= source.TrackCounter.TotalCounterList.Count - 1; count++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[count], ref refNull2));
                    }

                    dest.TrackCounter.CopyCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (count = 0; count <= source.TrackCounter.CopyCounterList.Count - 1; count++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[count], ref refNull3));
                    }

                    dest.TrackCounter.PrintCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (count = 0; count <= source.TrackCounter.PrintCounterList.Count - 1; count++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[count], ref refNull4));
                    }

                    dest.TrackCounter.ScanFaxCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (count = 0; count <= source.TrackCounter.ScanFaxCounterList.Count - 1; count++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[count], ref refNull5));
                    }

                    dest.TrackCounter.TotalSizeCounterList = new DataObjectV711.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (count = 0; count <= source.TrackCounter.TotalSizeCounterList.Count - 1; count++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[count], ref refNull6));
                    }
            }
            // The edit flag is mapped through the shared CCommon helper instead of being assigned
            // directly, because the V512s and V711 enums are separate types.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V512stoV711.Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
        return dest;
    }

    /// <summary>
    /// Copies the setting fields from source into dest, which is created when the ref is null, and
    /// derives the V711 FunctionLimit strings from the print and send flags. source and its
    /// sub-objects are dereferenced without a check, so a null source raises
    /// NullReferenceException.
    /// </summary>
    public static DataObjectV711.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV512s.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV711.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
    {
        if (dest == null) { dest = new DataObjectV711.Device.UserAuth.Parameter.CTrackSetting(); }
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
            dest.ColorSend.IsSend = source.ColorSend.IsSend;

                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

                // In colour mode the copy, print and print-send limits follow the print flags.
                // ColorPrint.IsPrint true gives All whatever BwPrint says, BwPrint alone gives
                // BlackOnly, and neither gives Off. Example: ColorPrint.IsPrint false with
                // BwPrint.IsPrint true reaches the second branch and sets all three to BlackOnly.
                if (!IsMonochrome)
                {
                    if ((source.ColorPrint.IsPrint == true) && (source.BwPrint.IsPrint == true))
                    {
                        dest.FunctionLimit.EnableCopy2 = "All";
                        dest.FunctionLimit.EnablePrintSend2 = "All";
                        dest.FunctionLimit.EnablePrint2 = "All";
                    }
                    else if ((source.ColorPrint.IsPrint == false) && (source.BwPrint.IsPrint == true))
                    {
                        dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                        dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                        dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                    }
                    else if ((source.ColorPrint.IsPrint == true) && (source.BwPrint.IsPrint == false))
                    {
                        dest.FunctionLimit.EnableCopy2 = "All";
                        dest.FunctionLimit.EnablePrintSend2 = "All";
                        dest.FunctionLimit.EnablePrint2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableCopy2 = "Off";
                        dest.FunctionLimit.EnablePrintSend2 = "Off";
                        dest.FunctionLimit.EnablePrint2 = "Off";
                    }
                    // The fax-send and scan limits are never Off here: colour sending gives All,
                    // and anything else gives BlackOnly.
                    if (source.ColorSend.IsSend == true)
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "All";
                        dest.FunctionLimit.EnableScan2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                        dest.FunctionLimit.EnableScan2 = "BlackOnly";
                    }
                }
                else
                {
                    // On a monochrome device the three print-related limits are All regardless of
                    // the source print flags; only the fax-send and scan limits still follow
                    // ColorSend.IsSend.
                    dest.FunctionLimit.EnableCopy2 = "All";
                    dest.FunctionLimit.EnablePrint2 = "All";
                    dest.FunctionLimit.EnablePrintSend2 = "All";
                    if (source.ColorSend.IsSend == true)
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "All";
                        dest.FunctionLimit.EnableScan2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                        dest.FunctionLimit.EnableScan2 = "BlackOnly";
                    }
                }

            // Both custom patterns are disabled on every conversion, whatever dest held before.
            dest.CopyCustomPattern.IsEnable = false;
            dest.ScanCustomPattern.IsEnable = false;

        return dest;
    }

    /// <summary>
    /// Copies the counter type and count. Every caller in this class passes a null ref, so each
    /// call here creates a new object.
    /// </summary>
    public static DataObjectV711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV711.Device.UserAuth.Parameter.CTypeCounter dest)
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
    /// Follows the same pattern as ConvertTypeCounter for size-keyed counters: a supplied dest is
    /// filled in place, and a null one is created.
    /// </summary>
    public static DataObjectV711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV711.Device.UserAuth.Parameter.CSizeCounter dest)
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
