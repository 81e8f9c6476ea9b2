// Written from the V79toV65 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV65.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV65.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter;
    using V2 = DRADEVIO.bt.psa.v2;
    using static DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine;

/// <summary>
/// Converts V719 track data (the track setting plus its usage counters) into V65 objects.
/// CreateCollection builds a new list and MoveCollection writes into free entries of an existing
/// list. Both send each item through ConvertItem, which uses ConvertTrackSetting,
/// ConvertTypeCounter and ConvertSizeCounter. No state is kept between calls.
/// </summary>
public class CTrack
{

    /// <summary>
    /// Returns a new V65 collection with one converted entry per source item, in source order, with
    /// no filtering by edit flag. A null item in the source yields a null entry, because
    /// ConvertItem returns null for a null source.
    /// </summary>
    public static DataObjectV65.Device.UserAuth.CTrackInfoCollection CreateCollection(CTrackInfoCollection sourceList, V2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {
        DataObjectV65.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV65.Device.UserAuth.CTrackInfoCollection();


        // 標準構成の内容をリストへコピーする
        foreach (CTrackInfo sourceItem in sourceList)
        {
            // dest is passed as null, so ConvertItem creates a new V65 track object for each item.
            destList.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo)sourceItem, null, oAppOption, IsMonochrome));
        }

        return destList;
    }

    /// <summary>
    /// Converts into existing destination entries instead of adding new ones, and returns how many
    /// were written. That count is at most the number of qualifying destination slots and at most
    /// the number of qualifying source items. The destList reference itself is not reassigned.
    /// </summary>
    public static int MoveCollection(CTrackInfoCollection sourceList, ref DataObjectV65.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, V2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {
        int[] ids = null;
        int idsCount = 0;
        int copyCount = 0;

        // When intStartIndex is past the last index of destList, nothing is collected and 0 is
        // returned.
        if (intStartIndex <= destList.Count - 1)
        {
            // Collects, from intStartIndex to the end, the indices whose V65 flag is Registered or
            // Deleted. For example, with four entries, intStartIndex 1 and flags Deleted,
            // Appended, Registered at indices 1 to 3, ids becomes [1, 3].
            for (int index = intStartIndex; index <= destList.Count - 1; index += 1)
            {
                switch (destList[index].EditFlag)
                {
                    case EEditFlag.Registered:
                    case EEditFlag.Deleted:
                        // The array grows by one element per hit and stays null when nothing
                        // qualifies. The idsCount check below keeps it from being read in that
                        // case.
                        System.Array.Resize(ref ids, idsCount + 1);
                        ids[idsCount] = index;
                        idsCount += 1;
                    break;
                }
            }

            if (idsCount > 0)
            {
                // 標準構成の内容をリストへコピーする
                foreach (CTrackInfo sourceItem in sourceList)
                {
                    // Each qualifying source item takes the next collected slot; such items beyond
                    // the slots are not written. For example, three slots and two NONE, NEW or
                    // UPDATE items fill ids(0) and ids(1) and return 2.
                    switch (sourceItem.EditFlag)
                    {
                        // These are V719 enum values; the destination flags above come from the
                        // V65 enum imported with using static.
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // データ追加
                            if (copyCount >= idsCount) break;
                            // The break above leaves only the switch, so the loop still visits the
                            // remaining source items without writing them. The return value is
                            // ignored because the conversion fills the existing destination
                            // object.
                            ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo)sourceItem, destList[ids[copyCount]], oAppOption, IsMonochrome);
                            copyCount += 1;
                        break;
                    }
                }
            }
        }

        // Returns 0 when intStartIndex is past the end or when no destination slot qualified.
        return copyCount;
    }

    /// <summary>
    /// A null source returns null, and a null dest gets a new object. When dest already exists and
    /// the source has no TrackCounter, dest keeps its previous counter.
    /// </summary>
    public static DataObjectV65.Device.UserAuth.CTrackInfo ConvertItem(CTrackInfo source, DataObjectV65.Device.UserAuth.CTrackInfo dest, V2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {
        if (source == null)
        {
            return null;
        }

        if (dest == null)
        {
            dest = new DataObjectV65.Device.UserAuth.CTrackInfo();
        }

            DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            // refNull1 is null, so ConvertTrackSetting allocates a new setting on every call. As a
            // result, dest.TrackSetting is replaced rather than updated, even when dest is an
            // existing entry passed in by MoveCollection.
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, oAppOption, IsMonochrome);
            // With no source counter, dest.TrackCounter is not touched. An entry overwritten by
            // MoveCollection therefore keeps its old counters.
            if (source.TrackCounter != null)
            {
                // A new counter is built each time, and each list is rebuilt with the same count
                // and order as the source, so an empty source list gives an empty one. Every
                // source list must be non-null, because each loop reads its Count.
                dest.TrackCounter = new CTrackCounter();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                    int iLoop = 0;

                    dest.TrackCounter.TotalCounterList = new CTypeCounterCollection();
                    for (iLoop = 0; iLoop <= source.TrackCounter.TotalCounterList.Count - 1; iLoop += 1)
                    {
                        // The ref local is reset to null on each pass, so ConvertTypeCounter
                        // creates a separate element instead of reusing the previous one.
                        DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[iLoop], ref refNull2));
                    }

                    dest.TrackCounter.CopyCounterList = new CTypeCounterCollection();
                    for (iLoop = 0; iLoop <= source.TrackCounter.CopyCounterList.Count - 1; iLoop += 1)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[iLoop], ref refNull3));
                    }

                    dest.TrackCounter.PrintCounterList = new CTypeCounterCollection();
                    for (iLoop = 0; iLoop <= source.TrackCounter.PrintCounterList.Count - 1; iLoop += 1)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[iLoop], ref refNull4));
                    }

                    dest.TrackCounter.ScanFaxCounterList = new CTypeCounterCollection();
                    for (iLoop = 0; iLoop <= source.TrackCounter.ScanFaxCounterList.Count - 1; iLoop += 1)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[iLoop], ref refNull5));
                    }

                    dest.TrackCounter.TotalSizeCounterList = new CSizeCounterCollection();
                    for (iLoop = 0; iLoop <= source.TrackCounter.TotalSizeCounterList.Count - 1; iLoop += 1)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        // Size counters go through ConvertSizeCounter, which carries SizeCode in
                        // place of CounterType.
                        dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[iLoop], ref refNull6));
                    }
            }
            // The V719 flag is mapped to its V65 value by CCommon.GetEditFlag.
            dest.EditFlag = DataConvertV719.UnityToUnity.V719toV65.Common.CCommon.GetEditFlag(source.EditFlag);
            // This is copied whether or not a TrackCounter was present.
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

        return dest;
    }

    /// <summary>
    /// Creates dest when it is null and hands it back through ref. source is not null-checked, so a
    /// null source throws NullReferenceException at the first read. Nested parts of dest such as
    /// TotalPrint and FunctionLimit are written in place, so they must already exist on dest.
    /// </summary>
    public static CTrackSetting ConvertTrackSetting(DataObjectV719.Device.UserAuth.Parameter.CTrackSetting source, ref CTrackSetting dest, V2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {

        if (dest == null)
        {
            dest = new CTrackSetting();
        }

            dest.TrackID = source.TrackID;
            dest.TrackType = source.TrackType;
            dest.TrackName = source.TrackName;
            dest.TrackInfo = source.TrackInfo;
            dest.EnableTrackPassword = source.EnableTrackPassword;
            dest.TrackPassword = source.TrackPassword;
            dest.AccountStop = source.AccountStop;
                // For TotalPrint only the limit and its on flag are carried. For ColorSend, below,
                // only IsSend is carried.
                dest.TotalPrint.Limit = source.TotalPrint.Limit;
                dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                dest.BwPrint.Limit = source.BwPrint.Limit;

                dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                dest.ColorPrint.Limit = source.ColorPrint.Limit;

            dest.ColorSend.IsSend = source.ColorSend.IsSend;
                // All four box-number limit fields are copied unchanged.
                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
                // The boolean function flags map one to one. The string-valued limits are handled
                // separately below.
                dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;

                // 一括ファンクション設定の反映方式をモノクロの場合はカラーとみなさない設定とする場合のみ対応
                if (IsMonochrome && !oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    // モノクロ＆カラーみなし ：なしの条件で
                    //   コピー、プリント、プリントセンドが「全て」の場合は「白黒のみ」に変換する(※そのまま入力禁止とすると使用上の問題が出る為)
                    if (source.FunctionLimit.EnableCopy2 == "All")
                    {
                        // For example, IsMonochrome true with BulkFunctionConvertTrueIsColor false
                        // turns EnableCopy2 "All" into "BlackOnly". The test is an exact,
                        // case-sensitive string match, so null or any other text is copied
                        // unchanged.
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
                    // If the device is not monochrome, or the option is true, the three values
                    // pass through unchanged.
                    dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                }
                // Scan and fax-send limits are never adjusted, whatever IsMonochrome is.
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

        return dest;
    }

    /// <summary>
    /// Creates dest when it is null and copies the counter type and count. A null source throws on
    /// the first read.
    /// </summary>
    public static CTypeCounter ConvertTypeCounter(DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
    {
        if (dest == null)
        {
            dest = new CTypeCounter();
        }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

        return dest;
    }

    /// <summary>
    /// Works like ConvertTypeCounter but carries a paper size code instead of a counter type.
    /// </summary>
    public static CSizeCounter ConvertSizeCounter(DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
    {
        if (dest == null)
        {
            dest = new CSizeCounter();
        }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        return dest;
    }
}
}
