/*
 * Converts V79 track records into V521 ones. CreateCollection builds a new list. MoveCollection
 * writes qualifying sources into existing destination entries in place. ConvertItem converts one
 * record: settings go through ConvertTrackSetting, which can reduce "All" print permissions to
 * "BlackOnly" for monochrome devices, and counters go through ConvertTypeCounter and
 * ConvertSizeCounter. The edit flag is mapped through CCommon.GetEditFlag. All methods are static
 * and share no state.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV521.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV521.Common;
    using DestAuth = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth;
    using DestParam = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter;
    using DestCommon = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common;
    using SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using SrcParam = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
    using SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
    using AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

public class CTrack
{

#region Method

    /// <summary>
    /// Produces one converted entry per source, in order. A null source entry is added as null, and
    /// IsMonochrome is applied alike to every item.
    /// </summary>
    public static DestAuth.CTrackInfoCollection CreateCollection(SrcAuth.CTrackInfoCollection sourceList, AppOption.CAppOption oAppOption, bool IsMonochrome)
    {
        DestAuth.CTrackInfoCollection destList = new DestAuth.CTrackInfoCollection();
        foreach (SrcAuth.CTrackInfo source in sourceList)
        {
            destList.Add(CTrack.ConvertItem(source: source, dest: null, oAppOption: oAppOption, IsMonochrome: IsMonochrome));
        }
        return destList;
    }

    /// <summary>
    /// Here slots are destination entries flagged Registered or Modified, and only sources with
    /// those same two flags are written. Example: destination flags [Modified, Appended,
    /// Registered] with start 0 give slots [0, 2]. Sources [Appended, Registered, Modified,
    /// Registered] then write Registered into entry 0 and Modified into entry 2. Appended is
    /// skipped, the last Registered finds no slot left, and 2 is returned. A start index past the
    /// end returns 0 with nothing written.
    /// </summary>
    public static int MoveCollection(SrcAuth.CTrackInfoCollection sourceList, ref DestAuth.CTrackInfoCollection destList, int intStartIndex, AppOption.CAppOption oAppOption, bool IsMonochrome)
    {
        int[] IndexTable = null;
        int Counter = 0;
        int Cell = 0;
        //
        // インデックス作成
        if ((intStartIndex <= destList.Count - 1))
        {
            int i = default(int);
            for (i = intStartIndex; i <= destList.Count - 1; i++)
            {
                switch (destList[i].EditFlag)
                {
                    case DestCommon.CEnumDefine.EEditFlag.Registered:
                    case DestCommon.CEnumDefine.EEditFlag.Modified:
                        // The slot table grows by one element per match, starting from null.
                        System.Array.Resize(ref IndexTable, Counter + 1);
                        IndexTable[Counter] = i;
                        Counter += 1;
                    break;
                }
            }

            if ((Counter > 0))
            {
                foreach (SrcAuth.CTrackInfo source in sourceList)
                {
                    switch (source.EditFlag)
                    {
                        case SrcCommon.CEnumDefine.EEditFlag.Registered:
                        case SrcCommon.CEnumDefine.EEditFlag.Modified:
                            // This break exits the switch only. The loop continues over the rest
                            // of the sources without writing.
                            if (Cell >= Counter) break;
                            // The return value is discarded because the destination entry is
                            // updated through the reference passed in.
                            CTrack.ConvertItem(source: source, dest: destList[IndexTable[Cell]], oAppOption: oAppOption, IsMonochrome: IsMonochrome);
                            Cell += 1;
                        break;
                    }
                }
            }
        }
        return Cell;
    }
    /// <summary>
    /// Returns null for a null source. Otherwise it fills dest, creating it when null, and returns
    /// it. TrackSetting is always replaced by a newly built object. When the source has no
    /// TrackCounter, dest.TrackCounter is left as it was.
    /// </summary>
    public static DestAuth.CTrackInfo ConvertItem(SrcAuth.CTrackInfo source, DestAuth.CTrackInfo dest, AppOption.CAppOption oAppOption, bool IsMonochrome)
    {
        if ((source == null))
        {
            return null;
        }
        if ((dest == null))
        {
            dest = new DestAuth.CTrackInfo();
        }

            DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            dest.TrackSetting = CTrack.ConvertTrackSetting(source: source.TrackSetting, dest: ref refNull1, oAppOption: oAppOption, IsMonochrome: IsMonochrome);
            if ((source.TrackCounter != null))
            {
                // A new counter is built and each of its lists is recreated, so earlier counter
                // contents on a reused destination are dropped. Source order and count are kept.
                dest.TrackCounter = new DestParam.CTrackCounter();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                    int i = 0;
                    dest.TrackCounter.TotalCounterList = new DestParam.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(CTrack.ConvertTypeCounter(source: source.TrackCounter.TotalCounterList[i], dest: ref refNull2));
                    }

                    dest.TrackCounter.CopyCounterList = new DestParam.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(CTrack.ConvertTypeCounter(source: source.TrackCounter.CopyCounterList[i], dest: ref refNull3));
                    }

                    dest.TrackCounter.PrintCounterList = new DestParam.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(CTrack.ConvertTypeCounter(source: source.TrackCounter.PrintCounterList[i], dest: ref refNull4));
                    }

                    dest.TrackCounter.ScanFaxCounterList = new DestParam.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source: source.TrackCounter.ScanFaxCounterList[i], dest: ref refNull5));
                    }
                    //
                    // v4.0
                    //
                    dest.TrackCounter.TotalSizeCounterList = new DestParam.CSizeCounterCollection();
                    // Size counters are converted the same way, one new entry per source entry.
                    for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source: source.TrackCounter.TotalSizeCounterList[i], dest: ref refNull6));
                    }
            }
            // The seven named flags map to the same-named V521 flags. Any other value becomes the
            // default member.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
        return dest;
    }

    /// <summary>
    /// source is dereferenced directly, so it must not be null. A null dest is created here and
    /// handed back through ref. The nested dest objects are written without being created here, so
    /// they must already exist. The password is copied unchanged.
    /// </summary>
    public static DestParam.CTrackSetting ConvertTrackSetting(SrcParam.CTrackSetting source, ref DestParam.CTrackSetting dest, AppOption.CAppOption oAppOption, bool IsMonochrome)
    {
        if ((dest == null))
        {
            dest = new DestParam.CTrackSetting();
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
                //' v4.0.1 add
                dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;

                //' v4.1
                dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;

                //2018.05.30 Start
                if (IsMonochrome && !oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    // This branch runs only when IsMonochrome is true and
                    // BulkFunctionConvertTrueIsColor is false. Each of the three values changes
                    // only when it is exactly "All", which becomes "BlackOnly". For example,
                    // EnableCopy2 "All" and EnablePrint2 "Off" become "BlackOnly" and "Off".
                    if (source.FunctionLimit.EnableCopy2 == "All")
                    {
                        dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    }
                    if (source.FunctionLimit.EnablePrint2 == "All")
                    {
                        dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    }
                    if (source.FunctionLimit.EnablePrintSend2 == "All")
                    {
                        dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                }
                else
                {
                    // For a color device, or when the option is true, all three values are copied
                    // unchanged, so "All" stays "All".
                    dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                }
                //2018.05.30 End

                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                // The scan and fax values are copied as they are, whatever IsMonochrome is.
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
        return dest;
    }

    /// <summary>
    /// Copies the counter type and count. Callers pass a null reference, so a new counter is
    /// created every time.
    /// </summary>
    public static DestParam.CTypeCounter ConvertTypeCounter(SrcParam.CTypeCounter source, ref DestParam.CTypeCounter dest)
    {
        if ((dest == null))
        {
            dest = new DestParam.CTypeCounter();
        }
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
        return dest;
    }

    /// <summary>
    /// Copies the size code and count into a new object when the reference passed in is null.
    /// </summary>
    public static DestParam.CSizeCounter ConvertSizeCounter(SrcParam.CSizeCounter source, ref DestParam.CSizeCounter dest)
    {
        if ((dest == null))
        {
            dest = new DestParam.CSizeCounter();
        }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;
        return dest;
    }

#endregion

}
}
