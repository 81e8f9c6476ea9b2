// Written from the V345toV79 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V345toV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;

/// <summary>
/// Converts V345 track information, with its settings and counters, into V7.19 objects. It either
/// builds a new collection or writes into chosen existing entries of a V7.19 collection.
/// </summary>
public class CTrack
{

    /// <summary>
    /// Returns a new collection holding one converted item per source item, in enumeration order.
    /// Passing null as dest makes every converted item a new object. IsMonochrome is passed to each
    /// item's setting conversion, and sourceList must not be null.
    /// </summary>
    public static CTrackInfoCollection CreateCollection(DataObjectV345.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome = false)
    {

        CTrackInfoCollection destList = default(CTrackInfoCollection);
        //function start
        destList = new CTrackInfoCollection();
        foreach (DataObjectV345.Device.UserAuth.CTrackInfo item in sourceList)
        {
            destList.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo)item, null, IsMonochrome));
        }
        //function end
        return destList;
    }

    /// <summary>
    /// Reuses existing destination entries instead of appending. It first collects, from
    /// intStartIndex onward, the indexes of entries flagged Modified or Deleted. It then overwrites
    /// those entries in order with the source items flagged Registered, Deleted or Modified, and
    /// returns how many were written. For example, destination flags [Registered, Modified,
    /// Deleted, Modified] with start 1 give slots 1, 2 and 3. Source flags [Appended, Modified,
    /// Registered] then write the second item into slot 1 and the third into slot 2. It returns 2
    /// and leaves slot 3 untouched.
    /// </summary>
    public static int MoveCollection(DataObjectV345.Device.UserAuth.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
    {

        // Starts as null and grows by one element for each matching slot through Array.Resize,
        // which creates the array on the first call.
        int[] junIndex = null;
        int intIndexCount = 0;
        int intItemCount = 0;

        int intIndex = default(int);
            // When intStartIndex is past the last index, no slots are collected and the
            // function returns 0.
            if ((intStartIndex <= destList.Count - 1))
            {
                for (intIndex = intStartIndex; intIndex <= destList.Count - 1; intIndex++)
                {
                    switch (destList[intIndex].EditFlag)
                    {
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            System.Array.Resize(ref junIndex, intIndexCount + 1);
                            junIndex[intIndexCount] = intIndex;
                            intIndexCount += 1;
                            break;
                        default:
                        break;
                    }
                }
            }
        // With no collected slot, the source list is not enumerated and 0 is returned.
        if ((intIndexCount > 0))
        {
                foreach (DataObjectV345.Device.UserAuth.CTrackInfo item in sourceList)
                {
                    switch (item.EditFlag)
                    {
                        // Source items with any other flag are skipped and use no slot. Once
                        // every collected slot is used, the remaining matching items are not
                        // written.
                        case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered:
                        case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted:
                        case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // This break leaves only the switch. The foreach goes on over the
                            // remaining items without writing any of them.
                            if (intItemCount >= intIndexCount) break;
                            // Converts into the existing destination object in place, so the
                            // return value is not needed. That entry's TrackSetting is replaced,
                            // and its EditFlag is taken from the source item.
                            ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo)item, destList[junIndex[intItemCount]], IsMonochrome);
                            intItemCount += 1;
                            break;
                        default:
                        break;
                    }
                }
        }
        //function end
        return intItemCount;
    }

    /// <summary>
    /// Returns null for a null source. Otherwise it fills the given dest, or a new object when dest
    /// is null, and returns it.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV345.Device.UserAuth.CTrackInfo source, DataObjectV719.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
    {

        if ((source == null))
        {
            //item does not exist
            return null;
        }
        if ((dest == null))
        {
            dest = new DataObjectV719.Device.UserAuth.CTrackInfo();
        }
            //-------------------------------------------------------------------
            //   COPY ITEM
            //-------------------------------------------------------------------
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            // Because refNull1 is null, TrackSetting is always a newly created object, and any
            // setting already on dest is discarded.
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
            // When the source has no counter, dest.TrackCounter is left as it was, either from the
            // constructor or from the reused entry.
            if (source.TrackCounter != null)
            {
                dest.TrackCounter = new DataObjectV719.Device.UserAuth.Parameter.CTrackCounter();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                    int intLoop = 0;

                    // Each of the five counter lists is rebuilt from scratch, with one converted
                    // element per source element in order. The source lists must not be null.
                    dest.TrackCounter.TotalCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intLoop = 0; intLoop <= source.TrackCounter.TotalCounterList.Count - 1; intLoop++)
                    {
                        // A fresh null local on each pass makes ConvertTypeCounter create a new
                        // counter object every time.
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[intLoop], ref refNull2));
                    }
                    dest.TrackCounter.CopyCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intLoop = 0; intLoop <= source.TrackCounter.CopyCounterList.Count - 1; intLoop++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[intLoop], ref refNull3));
                    }
                    dest.TrackCounter.PrintCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intLoop = 0; intLoop <= source.TrackCounter.PrintCounterList.Count - 1; intLoop++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[intLoop], ref refNull4));
                    }
                    dest.TrackCounter.ScanFaxCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intLoop = 0; intLoop <= source.TrackCounter.ScanFaxCounterList.Count - 1; intLoop++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intLoop], ref refNull5));
                    }
                    dest.TrackCounter.TotalSizeCounterList = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (intLoop = 0; intLoop <= source.TrackCounter.TotalSizeCounterList.Count - 1; intLoop++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intLoop], ref refNull6));
                    }

            }
            // Edit flags not matched by GetEditFlag become the V7.19 enum default.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
        //function end
        return dest;
    }

    /// <summary>
    /// Copies the setting fields, then derives the five string function levels from the print and
    /// send permissions. The rule applied depends on IsMonochrome. As with dest, source and the
    /// nested objects written to must exist.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV345.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV719.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
    {

        if ((dest == null))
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
            dest.ColorSend.IsSend = source.ColorSend.IsSend;
                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
                if (IsMonochrome == false)
                {
                    // On a colour device, copy, scan and print share one level. Colour printing
                    // allowed gives "All", whatever BwPrint says, while only black-white gives
                    // "BlackOnly" and neither gives "Off". For example, ColorPrint.IsPrint true
                    // and BwPrint.IsPrint false gives "All".
                    if ((source.ColorPrint.IsPrint == true) && (source.BwPrint.IsPrint == true))
                    {
                        dest.FunctionLimit.EnableCopy2 = "All";
                        dest.FunctionLimit.EnableScan2 = "All";
                        dest.FunctionLimit.EnablePrint2 = "All";
                    }
                    else if ((source.ColorPrint.IsPrint == false) && (source.BwPrint.IsPrint == true))
                    {
                        dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                        dest.FunctionLimit.EnableScan2 = "BlackOnly";
                        dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                    }
                    else if ((source.ColorPrint.IsPrint == true) && (source.BwPrint.IsPrint == false))
                    {
                        dest.FunctionLimit.EnableCopy2 = "All";
                        dest.FunctionLimit.EnableScan2 = "All";
                        dest.FunctionLimit.EnablePrint2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableCopy2 = "Off";
                        dest.FunctionLimit.EnableScan2 = "Off";
                        dest.FunctionLimit.EnablePrint2 = "Off";
                    }
                    // Fax and print-send depend only on ColorSend.IsSend, choosing "All" or
                    // "BlackOnly". This branch never sets them to "Off".
                    if (source.ColorSend.IsSend == true)
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "All";
                        dest.FunctionLimit.EnablePrintSend2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                        dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                    }
                }
                else
                {
                    // On a monochrome device, copy, print and print-send are always "All",
                    // whatever the print permissions say. Fax and scan follow ColorSend.IsSend.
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
            // Custom patterns are always disabled on the converted setting.
            dest.CopyCustomPattern.IsEnable = false;
            dest.ScanCustomPattern.IsEnable = false;

        //function end
        return dest;
    }

    /// <summary>
    /// Copies the counter type and count, creating the target when the ref parameter is null and
    /// storing it back through that parameter.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV345.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
    {

        if ((dest == null))
        {
            dest = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounter();
        }
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
        //function end
        return dest;
    }

    /// <summary>
    /// Copies the size code and count in the same way as ConvertTypeCounter.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV345.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
    {

        if ((dest == null))
        {
            dest = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounter();
        }
            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;
        //function end
        return dest;
    }
}
}
