/*
 * Converts V55 track records, each with its track setting and usage counters, into V79 track
 * records. CreateCollection builds a new V79 collection with one converted record per source
 * record. MoveCollection instead writes converted source records into existing destination slots
 * flagged Modified or Appended, starting at a given index. Both go through ConvertItem, which uses
 * ConvertTrackSetting for the settings, ConvertTypeCounter and ConvertSizeCounter for the counter
 * lists, and CCommon.GetEditFlag for the edit flag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V55toV79.UserAuth
{
public class CTrack
{

    /// <summary>
    /// Returns a new collection whose Count equals the source's. Each record is converted into a
    /// new V79 object, and a null source record adds null, because ConvertItem returns null for it.
    /// </summary>
    public static DataObjectV79.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV55.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
    {
        DataObjectV79.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV79.Device.UserAuth.CTrackInfoCollection();

        foreach (DataObjectV55.Device.UserAuth.CTrackInfo source in sourceList)
        {
            destList.Add(ConvertItem(source, null, IsMonochrome));
        }
        return destList;
    }

    /// <summary>
    /// Overwrites destination records in place and returns how many were written. Targets are the
    /// destination entries at or after intStartIndex flagged Modified or Appended, and sources are
    /// entries flagged Registered, Modified or Appended. They are paired in order until one side
    /// runs out. For example, destination flags [Registered, Modified, Appended, Deleted] with
    /// start 0 give targets 1 and 2. Source flags [Deleted, Registered, Modified] then skip the
    /// first entry, fill slot 1 from Registered and slot 2 from Modified, and the method returns 2.
    /// </summary>
    public static int MoveCollection(DataObjectV55.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV79.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
    {
        int[] intEditIndex = null;
        int intEditCount = 0;
        int intCount = 0;
            // A start index past the last destination entry, including any non-negative index on
            // an empty list, returns 0 without touching either list.
            if ((intStartIndex > destList.Count - 1))
            {
                return intCount;
            }

            for (int intLoop = intStartIndex; intLoop <= destList.Count - 1; intLoop++)
            {
                switch (destList[intLoop].EditFlag)
                {
                    case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                    case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                        // Array.Resize creates the array on the first match, when it is still
                        // null, and grows it by one on each later match, so the target indexes
                        // stay in ascending order.
                        System.Array.Resize(ref intEditIndex, intEditCount + 1);
                        intEditIndex[intEditCount] = intLoop;
                        intEditCount += 1;
                    break;
                }
            }

            // With no Modified or Appended slot there is nothing to write, so 0 is returned before
            // the source is read.
            if (intEditCount <= 0)
            {
                return intCount;
            }

            foreach (DataObjectV55.Device.UserAuth.CTrackInfo source in sourceList)
            {
                // The loop stops once every recorded slot is filled, and any further eligible
                // source records are ignored.
                if (intCount >= intEditCount)
                {
                    break;
                }
                switch (source.EditFlag)
                {
                    case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered:
                    case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified:
                    case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended:
                        // ConvertItem writes into the existing destination object, so its EditFlag
                        // is replaced by the mapped source flag. A slot filled from a Registered
                        // source therefore ends up Registered.
                        ConvertItem(source, destList[intEditIndex[intCount]], IsMonochrome);
                        intCount += 1;
                    break;
                }
            }
        return intCount;
    }


    /// <summary>
    /// Returns null for a null source. Otherwise it fills dest, creating dest first when it is
    /// null, and returns it.
    /// </summary>
    public static DataObjectV79.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV55.Device.UserAuth.CTrackInfo source, DataObjectV79.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
    {
        if ((source == null))
        {
            return null;
        }
        if ((dest == null))
        {
            dest = new DataObjectV79.Device.UserAuth.CTrackInfo();
        }
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            // refNull1 is null, so ConvertTrackSetting always builds a new setting object, and a
            // reused dest's previous TrackSetting is replaced rather than updated.
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
            // A null source counter leaves dest.TrackCounter untouched, so a reused dest keeps its
            // old counters. Otherwise a new counter object replaces it.
            if (((source.TrackCounter != null)))
            {
                dest.TrackCounter = new DataObjectV79.Device.UserAuth.Parameter.CTrackCounter();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                    int i = 0;
                    // Each of the five counter lists is rebuilt from scratch with one converted
                    // element per source element, in order. A null ref makes each element a new
                    // object, and i is shared by the loops and reset by each one.
                    dest.TrackCounter.TotalCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                    }
                    dest.TrackCounter.CopyCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                    }
                    dest.TrackCounter.PrintCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                    }
                    dest.TrackCounter.ScanFaxCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                    }

                    dest.TrackCounter.TotalSizeCounterList = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                    }
            }
            // The edit flag is mapped last, and any V55 value that GetEditFlag does not list
            // becomes the V79 default value.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
        return dest;
    }

    /// <summary>
    /// Copies the settings into dest, or into a new object when dest is null. The nested limit
    /// objects on dest are written member by member, so they must already exist.
    /// </summary>
    public static DataObjectV79.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV55.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV79.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
    {
        if ((dest == null))
        {
            dest = new DataObjectV79.Device.UserAuth.Parameter.CTrackSetting();
        }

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

                // Without IsMonochrome, the copy, print and print-send strings pass through
                // unchanged. With IsMonochrome true, each of the three that is exactly "BlackOnly"
                // becomes "All", and any other value is kept. For example, EnableCopy2 "BlackOnly"
                // stays "BlackOnly" when the flag is false and becomes "All" when it is true.
                if ((IsMonochrome == false))
                {
                    dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                }
                else
                {
                    if ((source.FunctionLimit.EnableCopy2 == "BlackOnly"))
                    {
                        dest.FunctionLimit.EnableCopy2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    }
                    if ((source.FunctionLimit.EnablePrint2 == "BlackOnly"))
                    {
                        dest.FunctionLimit.EnablePrint2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    }
                    if ((source.FunctionLimit.EnablePrintSend2 == "BlackOnly"))
                    {
                        dest.FunctionLimit.EnablePrintSend2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                }

                // The scan and fax-send strings are copied unchanged whatever IsMonochrome is.
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
        return dest;
    }

    public static DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV55.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
    {
        // Reuses the given counter, or creates one when it is null. ConvertItem always passes
        // null, so each converted counter is a new object.
        if ((dest == null))
        {
            dest = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounter();
        }
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
        return dest;

    }

    public static DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV55.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
    {
        // Follows the same pattern as ConvertTypeCounter, copying only the size code and the
        // count.
        if ((dest == null))
        {
            dest = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounter();
        }
            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;
        return dest;

    }
}
}
