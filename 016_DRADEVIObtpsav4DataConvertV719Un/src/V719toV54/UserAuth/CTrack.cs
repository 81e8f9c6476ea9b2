// Written from the V79toV54 copy of this class in DataConvertV79 (020), read as V7.19.
#region  Imports 

#endregion

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV54.UserAuth
{
    using CSTrack74 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo;
    using CSTrack54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo;
    using CSTrackCollection74 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfoCollection;
    using CSTrackCollection54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection;
    using CSTrackSetting74 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting;
    using CSTrackSetting54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackSetting;
    using CSTrackCounter54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackCounter;
    using CCounterCollection74 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection;
    using CCounterCollection54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection;
    using CCounter74 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter;
    using CCounter54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter;
    using CSizeCounter54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter;
    using CSizeCounterCollection54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection;
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV54.Common;

/// <summary>
/// Holds only static methods that map V7.19 track objects, with their setting and counter parts,
/// onto V5.4 objects. Both collection methods send each item through ConvertItem, and ConvertItem
/// calls the setting and counter helpers below.
/// </summary>
public class CTrack
{

#region  Methods 

#region  Public Shared defined 

    /// <summary>
    /// Builds a new V5.4 collection with one converted entry per source track, in source order.
    /// Passing null as dest makes ConvertItem create each entry. A null source entry becomes a null
    /// entry, because ConvertItem returns null for it. An empty source gives an empty collection.
    /// </summary>
    public static CSTrackCollection54 CreateCollection(CSTrackCollection74 sourceList, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {

        CSTrackCollection54 Collection = new CSTrackCollection54();

        foreach (CSTrack74 Item in sourceList)
        {
            Collection.Add(ConvertItem(  Item, null,  oAppOption,  IsMonochrome));
        }

        return Collection;

    }

    /// <summary>
    /// Writes converted source tracks into existing destination entries instead of adding new ones,
    /// and returns how many entries were filled. Only destination entries at or after intStartIndex
    /// whose flag is Appended receive data. Only source tracks flagged Registered, Modified or
    /// Deleted are used, and the two are paired up in order. destList is passed by ref but never
    /// reassigned; its entries are changed in place.
    /// </summary>
    public static int MoveCollection(CSTrackCollection74 sourceList, ref CSTrackCollection54 destList, int intStartIndex, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {

        int[] arrTrackIndex = null;
        int AddTrackCount = 0;
        int IntCount = 0;

            // 移動先インデックスの作成
            if (intStartIndex <= (destList.Count - 1))
            {
                // Collects the indexes of Appended entries from intStartIndex to the end. Example:
                // with five entries and intStartIndex 2, flags Appended, other, Appended at 2 to 4
                // give indexes [2, 4] and AddTrackCount 2. If intStartIndex is past the last
                // entry, nothing runs and 0 is returned.
                for (int i = intStartIndex; i <= (destList.Count - 1); i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended:

                            // Array.Resize on a null array allocates one of the given length, so
                            // the first hit needs no earlier allocation; each later hit grows the
                            // array by one.
                            System.Array.Resize(ref arrTrackIndex, AddTrackCount + 1);
                            arrTrackIndex[AddTrackCount] = i;
                            AddTrackCount += 1;

                        break;
                    }
                }
                if (AddTrackCount > 0)
                {
                    // Continuing the example, three matching source tracks fill entries 2 and 4,
                    // the third is skipped, and 2 is returned.
                    foreach (CSTrack74 Item in sourceList)
                    {
                        switch (Item.EditFlag)
                        {
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // This break leaves only the switch, not the foreach. Once every
                                // collected slot is filled the loop keeps running, and each
                                // further matching track is skipped here.
                                if (IntCount >= AddTrackCount) break;
                                // The return value is not needed because ConvertItem writes into
                                // the destination entry it is given.
                                ConvertItem(Item,  destList[arrTrackIndex[IntCount]],  oAppOption,  IsMonochrome);
                                IntCount += 1;
                            break;
                        }
                    }
                }
            }

        return IntCount;

    }

    /// <summary>
    /// Returns null for a null source. Otherwise it fills dest, creating it when null, and returns
    /// it. The track setting is always replaced by a new object. The counter part is replaced only
    /// when the source has one, so a reused dest keeps its old counters when the source has none.
    /// </summary>
    public static CSTrack54 ConvertItem(CSTrack74 source, CSTrack54 dest, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {

        if (source == null)
        {
            return null;
        }

        if (dest == null)
        {
            dest = new CSTrack54();
        }

            // Passing a null ref makes ConvertTrackSetting allocate a fresh setting, so no earlier
            // setting held by dest is reused.
            DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting,  ref refNull1,  oAppOption,  IsMonochrome);
            // Each counter list is rebuilt from an empty collection, so repeated conversions into
            // the same dest do not stack duplicates. Entries are copied by index in source order,
            // and each one gets a new counter because a null ref is passed.
            if (source.TrackCounter != null)
            {
                dest.TrackCounter = new CSTrackCounter54();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                    int ItemCnt = 0;

                    dest.TrackCounter.TotalCounterList = new CCounterCollection54();
                    for (ItemCnt = 0; ItemCnt <= (source.TrackCounter.TotalCounterList.Count - 1); ItemCnt++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(  ConvertTypeCounter(source.TrackCounter.TotalCounterList[ItemCnt],  ref refNull2));
                    }

                    dest.TrackCounter.CopyCounterList = new CCounterCollection54();
                    for (ItemCnt = 0; ItemCnt <= (source.TrackCounter.CopyCounterList.Count - 1); ItemCnt++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(  ConvertTypeCounter(source.TrackCounter.CopyCounterList[ItemCnt],  ref refNull3));
                    }

                    dest.TrackCounter.PrintCounterList = new CCounterCollection54();
                    for (ItemCnt = 0; ItemCnt <= (source.TrackCounter.PrintCounterList.Count - 1); ItemCnt++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(  ConvertTypeCounter(source.TrackCounter.PrintCounterList[ItemCnt],  ref refNull4));
                    }

                    dest.TrackCounter.ScanFaxCounterList = new CCounterCollection54();
                    for (ItemCnt = 0; ItemCnt <= (source.TrackCounter.ScanFaxCounterList.Count - 1); ItemCnt++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(  ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[ItemCnt],  ref refNull5));
                    }

                    dest.TrackCounter.TotalSizeCounterList = new CSizeCounterCollection54();
                    for (ItemCnt = 0; ItemCnt <= (source.TrackCounter.TotalSizeCounterList.Count - 1); ItemCnt++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(  ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[ItemCnt],  ref refNull6));
                    }
            }

            // The flag is mapped through the shared helper rather than assigned, since the V7.19
            // and V5.4 flags are separate enum types.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

        return dest;

    }

    /// <summary>
    /// Copies the setting field by field into dest. When dest is null it is created through the
    /// ref, so the caller's variable also receives the new object. Nested parts such as TotalPrint,
    /// ColorPrint and FunctionLimit are written into the objects dest already holds, not replaced.
    /// source and its nested parts must be non-null.
    /// </summary>
    public static CSTrackSetting54 ConvertTrackSetting(CSTrackSetting74 source, ref CSTrackSetting54 dest, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {

        if (dest == null)
        {
            dest = new CSTrackSetting54();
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
                // When IsMonochrome is true and BulkFunctionConvertTrueIsColor is false, an "All"
                // value for copy, print and print-send is narrowed to "BlackOnly". Any other
                // value, and every value in the other branch, is copied as is. The == test is an
                // ordinal, case-sensitive match, so "all" passes through unchanged. Because &&
                // short-circuits, oAppOption is read only when IsMonochrome is true.
                if (IsMonochrome == true && oAppOption.BulkFunctionConvertTrueIsColor == false)
                {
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
                    dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                }
                // Scan and fax-send limits are copied unchanged whatever the monochrome setting.
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

        return dest;

    }

    /// <summary>
    /// Copies counter type and count into dest, creating dest through the ref when it is null.
    /// ConvertItem always passes a null ref, so each call yields a new counter.
    /// </summary>
    public static CCounter54 ConvertTypeCounter(CCounter74 source, ref CCounter54 dest)
    {

        if (dest == null)
        {
            dest = new CCounter54();
        }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

        return dest;

    }

    /// <summary>
    /// Uses the same pattern for size counters, copying size code and count.
    /// </summary>
    public static CSizeCounter54 ConvertSizeCounter(DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter54 dest)
    {

        if (dest == null)
        {
            dest = new CSizeCounter54();
        }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        return dest;

    }

#endregion

#endregion

}
}
