// Written from the V79toV422 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV422.UserAuth
{
    using SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using DstAuth = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth;
    using SrcParam = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
    using DstParam = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter;
    using SrcDefine = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine;
    using DstDefine = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine;
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV422.Common;

/// <summary>
/// Converts V7.19 track records, made of track settings plus per-function and per-size counters,
/// into V4.2.2 track records, either into a new collection or by overwriting chosen items of an
/// existing one; the helpers build new destination sub-objects and copy fields one by one.
/// </summary>
public class CTrack
{
#region < CreateCollection (COLを作成) >
    /// <summary>
    /// CreateCollection (COLを生成)
    /// </summary>
    /// <param name="sourceList">変換前情報</param>
    /// <returns>変換後情報</returns>
    /// <remarks>[
    /// Date: 2015/11/06
    /// Version 4.1.44011.24122
    /// </remarks>
    public static DstAuth.CTrackInfoCollection CreateCollection(SrcAuth.CTrackInfoCollection sourceList)
    {

        // The default assignment is replaced at once; the result is a new collection with one
        // entry per source item, in source order.
        DstAuth.CTrackInfoCollection destList = default(DstAuth.CTrackInfoCollection);
        destList = new DstAuth.CTrackInfoCollection();
        foreach (SrcAuth.CTrackInfo itemIn in sourceList)
        {
            // Passing null as dest makes ConvertItem build a fresh CTrackInfo; a null source item
            // yields null, and that null is still added, so the counts stay equal.
            destList.Add(ConvertItem(itemIn, null));
        }
        return destList;

    }
#endregion

#region < MoveCollection (Move COLデータ) >

    /// <summary>
    /// MoveCollection (Move COLデータ)
    /// </summary>
    /// <param name="sourceList">変換前情報</param>
    /// <param name="destList">変換後情報</param>
    /// <param name="intStartIndex">設定を開始するIndex</param>
    /// <returns>次に設定するIndexの開始情報</returns>
    /// <remarks>[
    /// Date: 2015/11/06
    /// Version 4.1.44011.24122
    /// </remarks>
    public static int MoveCollection(SrcAuth.CTrackInfoCollection sourceList, ref DstAuth.CTrackInfoCollection destList, int intStartIndex)
    {

        // 書込んだDest配列位置の位置を記憶
        int[] intIndex = null;
        // intCreateCnt counts destination slots that may be written; intWriteCnt counts those
        // actually written and becomes the return value.
        int intCreateCnt = 0;
        int intWriteCnt = 0;
        int intSourceIndex = default(int);
        // 書込み可能項目数を取得 -- 追加用 ---

            // Nothing is written and 0 is returned when intStartIndex is past the last
            // index. For example, with Count = 5, a start of 5 writes nothing.
            if (intStartIndex <= destList.Count - 1)
            {
                // For example, with destination flags Modified, Appended, Deleted, Registered and
                // intStartIndex 0, only the Appended and Registered items qualify, so slots 1 and
                // 3 are recorded and intCreateCnt ends at 2.
                for (intSourceIndex = intStartIndex; intSourceIndex <= destList.Count - 1; intSourceIndex += 1)
                {
                    // 作成モード（追加・更新）の時のみ値をセット
                    if (destList[intSourceIndex].EditFlag == DstDefine.EEditFlag.Appended  || destList[intSourceIndex].EditFlag == DstDefine.EEditFlag.Registered)
                    {
                        //-- 書込みできる項目数をカウント
                        System.Array.Resize(ref intIndex, intCreateCnt + 1);
                        // Slot indexes are recorded in ascending order and Array.Resize grows the
                        // array by one each time, starting from null, so intIndex holds exactly
                        // intCreateCnt entries.
                        intIndex[intCreateCnt] = intSourceIndex;
                        intCreateCnt += 1;
                    }
                }
                // 作成する要素がある場合
                if (intCreateCnt > 0)
                {
                    /////////////////////////////////////////////////////////////////////////////
                    //   対象のSourceを作成モードの数だけ取得して設定する

                    foreach (SrcAuth.CTrackInfo itemIn in sourceList)
                    {

                        // Only Create, Write and Update source items are copied. Each one takes
                        // the next recorded slot in order; those beyond intCreateCnt are not
                        // written.
                        switch (itemIn.EditFlag)
                        {
                            // 追加モードの場合処理
                            case SrcDefine.EEditFlag.Appended:
                            case SrcDefine.EEditFlag.Registered:
                            case SrcDefine.EEditFlag.Modified:
                                // This break leaves only the switch, not the foreach, so the
                                // remaining source items are still visited, but none is written
                                // once every slot is used.
                                if (intWriteCnt >= intCreateCnt) break;
                                // ConvertItem fills the existing destination object in place; its
                                // TrackSetting and, when the source has one, its TrackCounter are
                                // replaced by newly built objects, so the returned reference is
                                // not needed.
                                ConvertItem(itemIn, destList[intIndex[intWriteCnt]]);
                                // 追加した数を更新
                                intWriteCnt += 1;
                                break;
                            default:
                            break;
                        }

                    }
                }
            }
        // Returns the number of items written, not an index: 2 in the example above once both
        // slots are filled, and 0 when no destination slot qualified.
        return intWriteCnt;

    }
#endregion

#region < ConvertItem (アイテムの変換) >
    /// <summary>
    /// アイテムの変換
    /// </summary>
    /// <param name="source">変換前情報</param>
    /// <param name="dest">変換後情報</param>
    /// <returns>CTrackInfo</returns>
    /// <remarks>
    /// Date: 2015/11/06
    /// Version 4.1.44011.24122
    /// </remarks>
    public static DstAuth.CTrackInfo ConvertItem(SrcAuth.CTrackInfo source, DstAuth.CTrackInfo dest)
    {

        // A null source gives null without touching dest, so a passed-in destination item stays
        // unchanged.
        if ((source == null))
        {
            return null;
        }
        // 出力ハンドル設定
        if ((dest == null))
        {
            // CreateCollection passes null and gets a new object here; MoveCollection passes a
            // list item, which is then filled in place.
            dest = new DstAuth.CTrackInfo();
        }

            //-- トラック登録設定情報
            DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            // A null ref argument makes ConvertTrackSetting build a new setting, so the
            // destination's previous TrackSetting is replaced rather than merged.
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1);
            // When the source has no counter, dest.TrackCounter is left as it was: unchanged for
            // an item reused by MoveCollection, or whatever a new CTrackInfo starts with.
            if ((source.TrackCounter != null))
            {
                dest.TrackCounter = new DstParam.CTrackCounter();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                    // One index is reused for all five list copies; each loop resets it to 0 and
                    // copies every element in order, and an empty source list gives an empty new
                    // list.
                    int iLpNum = 0;

                    //-- トラックカウンタ設定情報
                    dest.TrackCounter.TotalCounterList = new DstParam.CTypeCounterCollection();
                    for (iLpNum = 0; iLpNum <= source.TrackCounter.TotalCounterList.Count - 1; iLpNum += 1)
                    {
                        // Declared inside the loop so each call receives null and returns a new
                        // CTypeCounter; one variable shared across iterations would become
                        // non-null after the first call, and every entry would then refer to the
                        // same object.
                        DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[iLpNum], ref refNull2));
                    }
                    dest.TrackCounter.CopyCounterList = new DstParam.CTypeCounterCollection();
                    for (iLpNum = 0; iLpNum <= source.TrackCounter.CopyCounterList.Count - 1; iLpNum += 1)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[iLpNum], ref refNull3));
                    }
                    dest.TrackCounter.PrintCounterList = new DstParam.CTypeCounterCollection();
                    for (iLpNum = 0; iLpNum <= source.TrackCounter.PrintCounterList.Count - 1; iLpNum += 1)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[iLpNum], ref refNull4));
                    }
                    dest.TrackCounter.ScanFaxCounterList = new DstParam.CTypeCounterCollection();
                    for (iLpNum = 0; iLpNum <= source.TrackCounter.ScanFaxCounterList.Count - 1; iLpNum += 1)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[iLpNum], ref refNull5));
                    }
                    // Size counters are converted the same way through ConvertSizeCounter, each
                    // element getting its own new object.
                    dest.TrackCounter.TotalSizeCounterList = new DstParam.CSizeCounterCollection();
                    for (iLpNum = 0; iLpNum <= source.TrackCounter.TotalSizeCounterList.Count - 1; iLpNum += 1)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[iLpNum], ref refNull6));
                    }
            }
            // Unity項目追加
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            // The edit flag set just above goes through CCommon.GetEditFlag, so an unmapped V7.19
            // value becomes the V4.2.2 default; IsExecuteCounterClear is copied unchanged.
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

        return dest;

    }
#endregion

#region < ConvertTrackSetting (トラック情報) >
    /// <summary>
    /// Copies the track setting into dest, creating it when the ref argument is null, so the
    /// caller's variable and the return value name the same object; source must be non-null, since
    /// its members are read directly.
    /// </summary>
    public static DstParam.CTrackSetting ConvertTrackSetting(SrcParam.CTrackSetting source, ref DstParam.CTrackSetting dest)
    {
        // 出力ハンドル設定
        if ((dest == null))
        {
            dest = new DstParam.CTrackSetting();
        }

            dest.TrackID = source.TrackID;
            dest.TrackType = source.TrackType;
            dest.TrackName = source.TrackName;
            dest.TrackInfo = source.TrackInfo;
            dest.EnableTrackPassword = source.EnableTrackPassword;
            dest.TrackPassword = source.TrackPassword;
            dest.AccountStop = source.AccountStop;
            // トータル印刷制限有効無効設定
                dest.TotalPrint.Limit = source.TotalPrint.Limit;
                dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
            // 白黒印刷設定
                dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                dest.BwPrint.Limit = source.BwPrint.Limit;
            // カラー印刷設定
                dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                dest.ColorPrint.Limit = source.ColorPrint.Limit;
            // カラー送信設定
            dest.ColorSend.IsSend = source.ColorSend.IsSend;
            // 各ボックス制限設定
                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
            // 複合機機能の制限（FunctionLimit） -> 印刷設定（ColorPrint）と送信設定（ColorSend）への変換要
                // "All" in any of the three print-related fields wins over "BlackOnly" in another.
                // For example, EnableCopy2 = "BlackOnly" with EnablePrint2 = "All" allows colour
                // printing.
                if (("All".Equals(source.FunctionLimit.EnableCopy2) ||  "All".Equals(source.FunctionLimit.EnablePrintSend2) ||  "All".Equals(source.FunctionLimit.EnablePrint2)))
                {
                    dest.ColorPrint.IsPrint = true;
                    dest.BwPrint.IsPrint = true;
                }
                else if (("BlackOnly".Equals(source.FunctionLimit.EnableCopy2) ||  "BlackOnly".Equals(source.FunctionLimit.EnablePrintSend2) ||  "BlackOnly".Equals(source.FunctionLimit.EnablePrint2)))
                {
                    // Reached only when none of the three fields is "All"; one "BlackOnly" is
                    // enough for monochrome printing, e.g. EnableCopy2 "Off" with EnablePrint2
                    // "BlackOnly" gives ColorPrint false and BwPrint true.
                    dest.ColorPrint.IsPrint = false;
                    dest.BwPrint.IsPrint = true;
                }
                else
                {
                    // Any other mix, such as all three "Off" or null, disables both; the Equals
                    // calls are ordinal and case-sensitive, so "all" or "blackonly" also end up
                    // here.
                    dest.ColorPrint.IsPrint = false;
                    dest.BwPrint.IsPrint = false;
                }
                // Colour sending depends only on the fax and scan fields, not on EnablePrintSend2;
                // the IsPrint and IsSend values copied from source above are always replaced by
                // this block.
                if (("All".Equals(source.FunctionLimit.EnableFaxSend2) ||  "All".Equals(source.FunctionLimit.EnableScan2)))
                {
                    dest.ColorSend.IsSend = true;
                }
                else
                {
                    dest.ColorSend.IsSend = false;
                }
        return dest;
    }

#endregion

#region < ConvertTypeCounter (機能別（タイプ別）のカウンタを設定) >
    /// <summary>
    /// Copies CounterType and Count into dest, creating a new CTypeCounter when the ref argument is
    /// null and overwriting a non-null dest in place.
    /// </summary>
    public static DstParam.CTypeCounter ConvertTypeCounter(SrcParam.CTypeCounter source, ref DstParam.CTypeCounter dest)
    {
        // 出力ハンドル設定
        if ((dest == null))
        {
            dest = new DstParam.CTypeCounter();
        }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

        return dest;
    }

#endregion

#region < ConvertSizeCounter (用紙サイズ別印刷カウンタ) >
    /// <summary>
    /// Same pattern as ConvertTypeCounter for size counters, copying SizeCode and Count.
    /// </summary>
    public static DstParam.CSizeCounter ConvertSizeCounter(SrcParam.CSizeCounter source, ref DstParam.CSizeCounter dest)
    {
        // 出力ハンドル設定
        if ((dest == null))
        {
            dest = new DstParam.CSizeCounter();
        }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        return dest;
    }

#endregion
}
}
