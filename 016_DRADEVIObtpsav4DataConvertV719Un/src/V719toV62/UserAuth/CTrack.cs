// Written from the V79toV62 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV62.UserAuth
{
    using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;
    using V62 = DRADEVIO.bt.psa.v4.DataObjectV62;

/// <summary>
/// Converts V719 user-auth track data (settings and counters) into V62 objects, either as a new
/// collection or by overwriting existing destination slots. The AppOption and IsMonochrome
/// arguments affect only the copy, print and print-send limits in ConvertTrackSetting.
/// </summary>
public class CTrack
{
    /// <summary>
    /// DataObjectV719 から作成した DataObjectV62 オブジェクトの作成
    /// </summary>
    /// <param name="sourceList">生成元のオブジェクト</param>
    /// <returns>生成した DataObejctV62 オブジェクト</returns>
    public static V62.Device.UserAuth.CTrackInfoCollection CreateCollection(V719.Device.UserAuth.CTrackInfoCollection sourceList, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {
        // Each source entry becomes a new V62 object because ConvertItem receives null as dest. A
        // null source entry adds null to the list, since ConvertItem returns null for it.
        V62.Device.UserAuth.CTrackInfoCollection destList = new V62.Device.UserAuth.CTrackInfoCollection();
        foreach (V719.Device.UserAuth.CTrackInfo oSource in sourceList)
        {
            destList.Add(ConvertItem(oSource, null, oAppOption, IsMonochrome));
        }
        return destList;
    }

    /// <summary>
    /// 指定コレクションのデータ移動。
    /// </summary>
    /// <param name="sourceList">移動元のオブジェクト。ここに更新したいユーザー情報を格納しておく。不要な情報は EditFlag = Reference とする</param>
    /// <param name="destList">移動先のオブジェクト。</param>
    /// <param name="intStartIndex">移動先の検索開始インデックス（この場所からユーザーサーチ）</param>
    /// <returns>移動数（EditFlag = Add or Modify 分）</returns>
    /// <remarks>
    /// 移動数は呼び出し元で、自分のコレクションオブジェクトに登録してほしい
    /// </remarks>
    public static int MoveCollection(V719.Device.UserAuth.CTrackInfoCollection sourceList, ref V62.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {
        // Destination indices flagged Appended or Modified; the array grows by one per match and
        // stays null when none is found.
        int[] intIndexList = null;
        int intCounter = 0;
        // Index of the next free slot; after the loop it is the number of destination entries
        // rewritten, and it is returned.
        int intIndex = 0;
        int intMoveCounter = 0;
        // destList2 refers to the caller's collection object, so writes through it change the
        // caller's entries.
        V62.Device.UserAuth.CTrackInfoCollection destList2 = destList;

        // Nothing is written when intStartIndex is past Count - 1. For example, with 5
        // destination entries a start of 5 returns 0.
        if (intStartIndex <= destList2.Count - 1) //移動先は1件以上である
        {
            for (int i = intStartIndex; i <= destList2.Count - 1; i++)
            {
                // For example, destination flags Registered, Modified, Appended give slots {1, 2}
                // with a start of 1, and only {2} with a start of 2.
                if (destList2[i].EditFlag == V62.Device.Common.CEnumDefine.EEditFlag.Appended || destList2[i].EditFlag == V62.Device.Common.CEnumDefine.EEditFlag.Modified)
                {
                    System.Array.Resize(ref intIndexList, intCounter + 1);
                    intIndexList[intCounter] = i;
                    intCounter = intCounter + 1;
                }
            }

            // With no slots, the source is never read and 0 is returned.
            if (intCounter > 0) //移動できるものがある
            {
                foreach (V719.Device.UserAuth.CTrackInfo oSource in sourceList)
                {
                    // Appended, Modified and Deleted sources are written and Registered is skipped
                    // explicitly. Any other flag, such as OnError, matches no case and is skipped
                    // as well.
                    switch (oSource.EditFlag)
                    {
                        case V719.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case V719.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case V719.Device.Common.CEnumDefine.EEditFlag.Deleted:

                            // Each Add, Modify or Delete source takes the next collected slot, in
                            // order. Reference items use no slot. Non-Reference sources beyond
                            // the collected slots are not written.
                            if (intIndex >= intCounter) break;
                            // The break above leaves only the switch, so the foreach keeps running
                            // over the remaining sources without writing. ConvertItem fills the
                            // existing destination object in place, so its return value is not
                            // needed here.
                            ConvertItem(oSource, destList2[intIndexList[intIndex]], oAppOption, IsMonochrome);
                            intIndex = intIndex + 1;
                            break;
                        case V719.Device.Common.CEnumDefine.EEditFlag.Registered:
                            //処理不要
                        break;
                    }
                }
            }
        }
        // Clearing this local copy does not touch the ref parameter, so the caller's destList
        // keeps its reference.
        destList2 = null;

        return intIndex;
    }

    /// <summary>
    /// DataObjectV719.UserAuth から DataObjectV62.UserAuth への変換
    /// </summary>
    /// <param name="source">生成元のオブジェクト</param>
    /// <param name="dest">生成先のオブジェクト</param>
    /// <returns>生成先のオブジェクト</returns>
    public static V62.Device.UserAuth.CTrackInfo ConvertItem(V719.Device.UserAuth.CTrackInfo source, V62.Device.UserAuth.CTrackInfo dest, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {
        // A null source yields null and leaves dest untouched, even when a non-null dest was
        // supplied.
        if (source == null)
        {
            return null;
        }
        // dest is passed by value, so a new object created here reaches the caller only through
        // the return value.
        if (dest == null)
        {
            dest = new V62.Device.UserAuth.CTrackInfo();
        }
            DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            // TrackSetting is always replaced by a newly built object, since refNull1 is null,
            // even when dest already had a setting.
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, oAppOption, IsMonochrome);
            // When the source has no counter, dest keeps whatever TrackCounter it already had.
            if (source.TrackCounter != null)
            {
                // A counter that is present is rebuilt from scratch: a new CTrackCounter and five
                // new lists, each filled in source order with newly converted items, so any
                // previous counter values in dest are discarded.
                dest.TrackCounter = new V62.Device.UserAuth.Parameter.CTrackCounter();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                    //　TotalCounterList取得
                    int i = 0;
                    dest.TrackCounter.TotalCounterList = new V62.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                    {
                        // A new null holder for each item makes ConvertTypeCounter create a new
                        // V62 counter every time instead of refilling one object.
                        DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                    }
                    //　CopyCounterList取得
                    dest.TrackCounter.CopyCounterList = new V62.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                    }
                    //　PrintCounterList取得
                    dest.TrackCounter.PrintCounterList = new V62.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                    }
                    //　ScanFaxCounterList取得
                    dest.TrackCounter.ScanFaxCounterList = new V62.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                    }
                    //　TotalSizecounterList取得
                    dest.TrackCounter.TotalSizeCounterList = new V62.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                    }
            }

            // The edit flag is mapped through CCommon.GetEditFlag and set after the nested objects
            // are built.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


        return dest;
    }

    /// <summary>
    /// DataObjectV719 から DataObjectV62 への変換
    /// </summary>
    /// <param name="source">生成元のオブジェクト</param>
    /// <param name="dest">生成先のオブジェクト</param>
    /// <returns>生成先のオブジェクト</returns>
    public static V62.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(V719.Device.UserAuth.Parameter.CTrackSetting source, ref V62.Device.UserAuth.Parameter.CTrackSetting dest, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {

        // With a null dest, a new setting is created and also written back through the ref
        // parameter.
        if (dest == null)
        {
            dest = new V62.Device.UserAuth.Parameter.CTrackSetting();
        }
            dest.TrackID = source.TrackID;
            dest.TrackType = source.TrackType;
            dest.TrackName = source.TrackName;
            dest.TrackInfo = source.TrackInfo;
            dest.EnableTrackPassword = source.EnableTrackPassword;
            dest.TrackPassword = source.TrackPassword;
            dest.AccountStop = source.AccountStop;

                // Limit groups such as TotalPrint, BwPrint and FunctionLimit are not created here;
                // they are read from dest, so they must already exist on the setting object.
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
                // The color downgrade applies only when the device is monochrome and
                // BulkFunctionConvertTrueIsColor is false. For example, EnableCopy2 "All" becomes
                // "BlackOnly", while "Off" or "BlackOnly" pass through unchanged.
                if ((IsMonochrome == true && oAppOption.BulkFunctionConvertTrueIsColor == false))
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
                    // Color devices, or monochrome devices with the option set, get the three
                    // values copied unchanged.
                    dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                }

                // Scan and fax-send limits are never remapped by IsMonochrome.
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

        return dest;
    }

    /// <summary>
    /// CTypeCounter の変換
    /// </summary>
    public static V62.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V719.Device.UserAuth.Parameter.CTypeCounter source, ref V62.Device.UserAuth.Parameter.CTypeCounter dest)
    {
        // Creates an object only when the caller's holder is null. ConvertItem always passes null,
        // so each list entry gets its own object.
        if (dest == null)
        {
            dest = new V62.Device.UserAuth.Parameter.CTypeCounter();
        }
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
        return dest;
    }
    /// <summary>
    /// CSizeCounter の変換
    /// </summary>
    public static V62.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V719.Device.UserAuth.Parameter.CSizeCounter source, ref V62.Device.UserAuth.Parameter.CSizeCounter dest)
    {
        // Follows the same pattern as ConvertTypeCounter: a null holder gets a new object written
        // back through ref, and only SizeCode and Count are copied.
        if (dest == null)
        {
            dest = new V62.Device.UserAuth.Parameter.CSizeCounter();
        }
            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;
        return dest;
    }

}
}
