// Written from the V79toV613 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV613.UserAuth
{
/// <summary>
/// Converts user track information from the V719 to the V613 model, either into a new collection or
/// over selected slots of an existing one. Each item's settings and counters are converted too.
/// </summary>
public class CTrack
{
    /// <summary>
    /// 新規作成する
    /// </summary>
    /// <param name="sourceList">変換元の集合体</param>
    /// <returns>作成された変換先集合体</returns>
    /// <remarks></remarks>
    public static DataObjectV613.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {
        // Each source item becomes a newly created V613 item, in the same order.
        DataObjectV613.Device.UserAuth.CTrackInfoCollection destList = default(DataObjectV613.Device.UserAuth.CTrackInfoCollection);

        //変換先集合体インスタンスの作成
        destList = new DataObjectV613.Device.UserAuth.CTrackInfoCollection();
        foreach (DataObjectV719.Device.UserAuth.CTrackInfo sourceItem in sourceList)
        {
            // ConvertItem returns null for a null source item, and that null is still added, so
            // the result always has one element per source item.
            destList.Add(ConvertItem(sourceItem, null, oAppOption, IsMonochrome));
        }
        return destList;
    }

    /// <summary>
    /// 上書きする
    /// </summary>
    /// <param name="sourceList">変換元の集合体</param>
    /// <param name="destList">変換先の集合体</param>
    /// <param name="intStartIndex">変換先の書き込み開始位置</param>
    /// <returns>上書きした数</returns>
    /// <remarks></remarks>
    public static int MoveCollection(DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV613.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {
        // arrDestIndex collects the destination indices that may be overwritten, intCheckIndex
        // counts how many were found, and intMoveCount counts how many have been written.
        // intMoveCount is the return value.
        int[] arrDestIndex = null;
        int intCheckIndex = 0;
        int intMoveCount = 0;

            // With intStartIndex past the last index, nothing is scanned and 0 is
            // returned.
            if (intStartIndex <= destList.Count - 1)
            {
                //EditFlagがUpdate or Insertの移動先インデックスを求める
                for (int lngCounter = intStartIndex; lngCounter <= destList.Count - 1; lngCounter++)
                {
                    // Only destination items flagged Update or Appended become slots, and only
                    // from intStartIndex on. Earlier items and items with other flags are left
                    // untouched.
                    switch (destList[lngCounter].EditFlag)
                    {
                        case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Update:
                        case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended:
                            //Update or Insertのものが見つかった場合配列の要素を拡張して格納する
                            System.Array.Resize(ref arrDestIndex, intCheckIndex + 1);
                            // Array.Resize on the null array creates it with one element at the
                            // first match. Each later match lengthens it by one, keeping the
                            // earlier indices.
                            arrDestIndex[intCheckIndex] = lngCounter;
                            intCheckIndex += 1;
                            break;
                        default:
                            //Update,Insert以外のものは何もしない
                        break;
                    }
                }

                //EditFlagがUpdate or Insertのものが見つかっていた場合、上書きを行う
                if (intCheckIndex > 0)
                {
                    //同じ数だけデータの移し替えが行われる
                    foreach (DataObjectV719.Device.UserAuth.CTrackInfo srcItem in sourceList)
                    {
                        // Source items qualify by flag Registered, Appended or Deleted. Items with
                        // any other flag are skipped without using a slot, and when no slot was
                        // found the source is never read.
                        switch (srcItem.EditFlag)
                        {
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // Each source item flagged None, Insert or Delete fills the next
                                // collected slot, in source order. Such items beyond the collected
                                // slots are not written. Example: Count 5, start 1, flags at 1..4
                                // Update, None, Insert, Update gives slots {1, 3, 4}; three
                                // qualifying items go to 1, 3 and 4, and 3 is returned.
                                if (intMoveCount >= intCheckIndex) break;
                                // ConvertItem writes into the existing destination item, so its
                                // return value is not needed. IsMonochrome and oAppOption pass
                                // through for the print limit mapping.
                                ConvertItem(srcItem, destList[arrDestIndex[intMoveCount]], oAppOption, IsMonochrome);
                                intMoveCount += 1;

                                break;
                            default:
                                //None,Insert,Delete以外なんもしない
                            break;
                        }
                    }

                }
            }


        // Equals the number of slots filled, which is at most the number of Update or Appended
        // items found.
        return intMoveCount;
    }


    /// <summary>
    /// 変換処理
    /// </summary>
    /// <param name="source">変換元の項目</param>
    /// <param name="dest">変換先の項目</param>
    /// <returns>変換先の項目</returns>
    /// <remarks></remarks>
    public static DataObjectV613.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV719.Device.UserAuth.CTrackInfo source, DataObjectV613.Device.UserAuth.CTrackInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {
        // A null source returns null and leaves any given dest untouched.
        if (source == null)
        {
            return null;
        }

        if (dest == null)
        {
            dest = new DataObjectV613.Device.UserAuth.CTrackInfo();
        }

            // The ref argument starts null, so TrackSetting is always replaced with a new object
            // from ConvertTrackSetting. An existing destination's settings are discarded rather
            // than merged. source.TrackSetting must be non-null, because its fields are read
            // unconditionally.
            DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, oAppOption, IsMonochrome);

            // With no source counter, dest.TrackCounter is left as it was, so an overwritten item
            // keeps its old counters.
            if (source.TrackCounter != null)
            {
                // A new counter object replaces the old one, and each list below is rebuilt with
                // one converted element per source element, in the same order. An empty source
                // list gives an empty list.
                dest.TrackCounter = new DataObjectV613.Device.UserAuth.Parameter.CTrackCounter();

                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                    //TotalCounterList
                    int idx = 0;
                    dest.TrackCounter.TotalCounterList = new DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (idx = 0; idx <= source.TrackCounter.TotalCounterList.Count - 1; idx++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        // Each call passes a null ref, so ConvertTypeCounter allocates a new
                        // counter every time instead of reusing one.
                        dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[idx], ref refNull2));
                    }

                    //CopyCounterList
                    dest.TrackCounter.CopyCounterList = new DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (idx = 0; idx <= source.TrackCounter.CopyCounterList.Count - 1; idx++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[idx], ref refNull3));
                    }

                    //PrintCounterList
                    dest.TrackCounter.PrintCounterList = new DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (idx = 0; idx <= source.TrackCounter.PrintCounterList.Count - 1; idx++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[idx], ref refNull4));
                    }

                    //ScanFaxCounterList
                    dest.TrackCounter.ScanFaxCounterList = new DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (idx = 0; idx <= source.TrackCounter.ScanFaxCounterList.Count - 1; idx++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[idx], ref refNull5));
                    }

                    //TotalSizeCounterList
                    dest.TrackCounter.TotalSizeCounterList = new DataObjectV613.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (idx = 0; idx <= source.TrackCounter.TotalSizeCounterList.Count - 1; idx++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[idx], ref refNull6));
                    }
            }

            // EditFlag and IsExecuteCounterClear are set whether or not a counter was copied; the
            // flag goes through GetEditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

        return dest;
    }

    /// <summary>
    /// トラック設定変換
    /// </summary>
    /// <param name="source">変換元設定</param>
    /// <param name="dest">変換先設定</param>
    /// <returns></returns>
    /// <remarks></remarks>
    public static DataObjectV613.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV719.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV613.Device.UserAuth.Parameter.CTrackSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {
        // Creates the setting only when the caller's reference is null and stores it back through
        // ref, so the caller holds the same object that is returned.
        if (dest == null)
        {
            dest = new DataObjectV613.Device.UserAuth.Parameter.CTrackSetting();
        }

            // TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and FunctionLimit are
            // written into below but never created, so dest must already hold them.
            dest.TrackID = source.TrackID;
            dest.TrackType = source.TrackType;
            dest.TrackName = source.TrackName;
            dest.TrackInfo = source.TrackInfo;
            dest.EnableTrackPassword = source.EnableTrackPassword;
            dest.TrackPassword = source.TrackPassword;
            dest.AccountStop = source.AccountStop;

            //TotalPrint
                dest.TotalPrint.Limit = source.TotalPrint.Limit;
                dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            //BwPrint
                dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                dest.BwPrint.Limit = source.BwPrint.Limit;

            //ColorPrint
                dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                dest.ColorPrint.Limit = source.ColorPrint.Limit;

            //ColorSend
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

                // Values change only for a monochrome device with BulkFunctionConvertTrueIsColor
                // unset. In that case, for copy, print and print-send, All becomes BlackOnly and
                // any other value passes unchanged. Example: with IsMonochrome true and the option
                // false, EnableCopy2 All gives BlackOnly and EnablePrint2 Off stays Off. With
                // IsMonochrome false or the option set, all three are copied as they are.
                if (IsMonochrome && !oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    //モノクロで設定値保持が Trueの 変換で保持されるオプションを渡されていた場合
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
                        //プリント設定が All の場合にカラー印刷が優先され処理できないため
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

                // Scan and fax send limits are copied unchanged in every mode, because the
                // monochrome mapping above covers only copy, print and print-send.
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;

                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

        return dest;
    }

    /// <summary>
    /// タイプ別カウンタ(集計用)変換処理
    /// </summary>
    /// <param name="source">変換元の項目</param>
    /// <param name="dest">変換先の項目</param>
    /// <returns>変換先の項目</returns>
    /// <remarks></remarks>
    public static DataObjectV613.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV613.Device.UserAuth.Parameter.CTypeCounter dest)
    {
        // Creates the counter only for a null ref, then copies type and count into it. The same
        // object is returned and also left in the ref argument.
        if (dest == null)
        {
            dest = new DataObjectV613.Device.UserAuth.Parameter.CTypeCounter();
        }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

        return dest;
    }


    /// <summary>
    /// 用紙サイズカウンタ(集計用)変換処理
    /// </summary>
    /// <param name="source">変換元の項目</param>
    /// <param name="dest">変換先の項目</param>
    /// <returns>変換先の項目</returns>
    /// <remarks></remarks>
    public static DataObjectV613.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV613.Device.UserAuth.Parameter.CSizeCounter dest)
    {
        // Follows the same pattern as ConvertTypeCounter, copying the paper size code and its
        // count into dest, which is created only when the ref is null.
        if (dest == null)
        {
            dest = new DataObjectV613.Device.UserAuth.Parameter.CSizeCounter();
        }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        return dest;
    }
}
}
