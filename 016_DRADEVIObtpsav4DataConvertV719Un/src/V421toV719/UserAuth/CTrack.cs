// Written from the V421toV77 copy of this class in DataConvertV77 (019), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V421toV719.UserAuth
{
    using System.Linq;

/// <summary>
/// Converts department tracking accounts from the V421 object model to V71, either into new objects
/// or over existing destination entries.
/// </summary>
public class CTrack
{

    /// <summary>
    /// Converts every source account into a new V719 object by calling ConvertItem with a null
    /// dest, and adds them in source order. No entry is filtered by its edit flag, so Deleted ones
    /// are included, and an empty source gives an empty collection.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV421.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
    {
        DataObjectV719.Device.UserAuth.CTrackInfoCollection newColletion = new DataObjectV719.Device.UserAuth.CTrackInfoCollection();
        foreach (DataObjectV421.Device.UserAuth.CTrackInfo item in sourceList)
        {
            newColletion.Add(CTrack.ConvertItem(item, null, IsMonochrome));
        }
        return newColletion;
    }

    /// <summary>
    /// Writes converted source accounts over existing destination entries instead of adding new
    /// ones, and returns how many were written. The first pass records the indices, from
    /// intStartIndex on, of dest entries flagged Appended or Modified. The second pass walks the
    /// source in order and writes each Appended, Modified or Registered entry into the next
    /// recorded slot until the slots run out. Example: a destList of 5, intStartIndex 2 and flags
    /// Appended, Registered, Modified at indices 2 to 4 give slots 2 and 4. Three Registered source
    /// entries then fill slots 2 and 4, the third is not written, and 2 is returned.
    /// </summary>
    public static int MoveCollection(DataObjectV421.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV719.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
    {
        int i = default(int);
        // The array grows by one per match through Array.Resize, which creates it on the first
        // call while it is still null.
        int[] intParamList = null;
        int intSearch = 0;
        int intMove = 0;

            // Nothing is searched or written when intStartIndex is past the last index of
            // destList.
            if (intStartIndex <= destList.Count - 1)
            {
                for (i = intStartIndex; i <= (destList.Count - 1); i++)
                {
                    // Only Appended and Modified dest entries count as slots; Registered and
                    // Deleted entries are left untouched.
                    switch ((destList[i].EditFlag))
                    {
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                            System.Array.Resize(ref intParamList, intSearch + 1);
                            intParamList[intSearch] = i;
                            intSearch += 1;
                        break;
                    }
                }

                if (intSearch > 0)
                {
                    // This is reached only when at least one slot exists, so intParamList is
                    // non-null here.
                    foreach (DataObjectV421.Device.UserAuth.CTrackInfo item in sourceList)
                    {
                        switch ((item.EditFlag))
                        {
                            case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // Deleted source entries are skipped and take no slot.
                            case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered:
                                // This break only leaves the switch. The foreach keeps running but
                                // writes nothing more once every slot is used.
                                if (intMove >= intSearch) break;
                                // ConvertItem fills the existing dest object in place, including
                                // its EditFlag, which afterwards is the source entry's flag mapped
                                // to V719.
                                ConvertItem(item, destList[intParamList[intMove]], IsMonochrome);
                                intMove += 1;
                            break;
                        }
                    }
                }
            }

        // The count is 0 when intStartIndex is past the end of the list or no slot was found.
        return intMove;
    }

    /// <summary>
    /// Converts one account, and a null source yields null. With a null dest a new object is made;
    /// otherwise the given one is overwritten and returned.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV421.Device.UserAuth.CTrackInfo source, DataObjectV719.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
    {
        if (source == null) { return null; }

        if (dest == null) { dest = new DataObjectV719.Device.UserAuth.CTrackInfo(); }
            // A null local is passed in, so TrackSetting is always replaced by a newly built
            // CTrackSetting, even when dest already had one.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            dest.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);

            // When the source has no counter, dest.TrackCounter is not touched, so an existing
            // dest keeps its previous counters.
            if (source.TrackCounter != null)
            {
                // A new counter object replaces any existing one. Each of the five lists is
                // rebuilt from the source in the same order, with each entry converted into a new
                // object.
                dest.TrackCounter = new DataObjectV719.Device.UserAuth.Parameter.CTrackCounter();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                    int i = 0;

                    dest.TrackCounter.TotalCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                    }

                    dest.TrackCounter.CopyCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                    }

                    dest.TrackCounter.PrintCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                    }

                    dest.TrackCounter.ScanFaxCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                    }

                    dest.TrackCounter.TotalSizeCounterList = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                    }
            }

            // The flag is mapped through CCommon.GetEditFlag, where a V421 flag outside its four
            // cases becomes the V719 enum's default value.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
        return dest;
    }
    /// <summary>
    /// Copies identity, password and limits, then derives the V719 string function limits from the
    /// V421 print and send permissions, using a separate rule for monochrome devices. Source
    /// members are read without a null check, so a null source throws a NullReferenceException.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV421.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV719.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
    {

        if (dest == null) { dest = new DataObjectV719.Device.UserAuth.Parameter.CTrackSetting(); }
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

                // On a colour device, Copy2, Scan2 and Print2 all get the same level from the
                // print permissions. Any colour permission gives "All", black-and-white alone
                // gives "BlackOnly", and neither gives "Off". For example, ColorPrint.IsPrint
                // false with BwPrint.IsPrint true sets all three to "BlackOnly".
                if (IsMonochrome == false)
                {
                    if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == true)
                    {
                        dest.FunctionLimit.EnableCopy2 = "All";
                        dest.FunctionLimit.EnableScan2 = "All";
                        dest.FunctionLimit.EnablePrint2 = "All";
                    }
                    else if (source.ColorPrint.IsPrint == false && source.BwPrint.IsPrint == true)
                    {
                        dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                        dest.FunctionLimit.EnableScan2 = "BlackOnly";
                        dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                    }
                    else if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == false)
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
                    // FaxSend2 and PrintSend2 depend only on ColorSend and are set to "All" or
                    // "BlackOnly".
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
                    // On a monochrome device, copy, print and print-send are set to "All"
                    // regardless of the print permissions, while scan and fax send follow
                    // ColorSend.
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

                // Custom copy and scan patterns are disabled on every converted setting, whatever
                // dest held before.
                dest.CopyCustomPattern.IsEnable = false;

                dest.ScanCustomPattern.IsEnable = false;

        return dest;
    }

    /// <summary>
    /// Copies the counter type and count into dest, creating dest when it is null; the ref lets the
    /// caller see the newly made object.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV421.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
    {

        if (dest == null) { dest = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounter(); }
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
        return dest;
    }

    public static DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV421.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
    {

        // Paper-size counters follow the same pattern, copying the size code and count.
        if (dest == null) { dest = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounter(); }
            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;
        return dest;
    }

}

}
