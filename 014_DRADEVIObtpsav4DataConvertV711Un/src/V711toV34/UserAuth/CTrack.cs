
/*
 * Converts V711 track records into V34 track records, either as a new collection or by writing
 * into selected entries of an existing V34 collection. CreateCollection and MoveCollection both go
 * through ConvertItem. ConvertItem rebuilds the track setting with ConvertTrackSetting and the
 * counter lists with ConvertTypeCounter and ConvertSizeCounter, then maps the edit flag with
 * CCommon.GetEditFlag. Each helper creates its destination when given null and otherwise writes
 * into the object it receives. ConvertTrackSetting also turns the V711 text function limits into
 * the V34 print and send switches.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV34.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV34.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;
    using static DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine;

public class CTrack
{

    /// <summary>
    /// Builds a new collection with one new V34 entry per source entry, in source order. A null
    /// source entry is converted to null, and that null is added.
    /// </summary>
    public static DataObjectV34.Device.UserAuth.CTrackInfoCollection CreateCollection(CTrackInfoCollection sourceList)
    {

        DataObjectV34.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV34.Device.UserAuth.CTrackInfoCollection();

        foreach (CTrackInfo item in sourceList)
        {

            destList.Add(ConvertItem(item, null));
        }

        return destList;

    }
    /// <summary>
    /// Writes source tracks into existing entries of destList instead of adding new ones, and
    /// returns how many were written. The slots are the indices from intStartIndex onward whose V34
    /// flag is Registered or Modified; source tracks flagged Appended, Registered or Modified fill
    /// them in order. Example: with Count 4, intStartIndex 1 and flags at 1..3 of Registered,
    /// Deleted, Modified, the slots are 1 and 3. Three qualifying source tracks then write only
    /// into those two slots, and 2 is returned.
    /// </summary>
    public static int MoveCollection(CTrackInfoCollection sourceList, ref DataObjectV34.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
    {

        DataObjectV34.Device.UserAuth.CTrackInfoCollection destListTmp = destList;

        // 削除イメージコレクション取得：Start
        int[] removeImage = null;
        int removeImageIndex = 0;
        int intLoop = 0;
        int addCount = 0;

        // Nothing is reused, and 0 is returned, when intStartIndex is past the last index of
        // destList.
        if (intStartIndex <= (destListTmp.Count - 1))
        {

            for (intLoop = intStartIndex; intLoop <= (destListTmp.Count - 1); intLoop++)
            {

                switch (destListTmp[intLoop].EditFlag)
                {
                    case EEditFlag.Registered:
                    case EEditFlag.Modified:
                        // The index array grows by one per match, so it holds exactly
                        // removeImageIndex indices in ascending order.
                        System.Array.Resize(ref removeImage, removeImageIndex + 1);
                        removeImage[removeImageIndex] = intLoop;
                        removeImageIndex += 1;
                    break;
                }

            }

            // 足りない分
            if (removeImageIndex > 0)
            {

                foreach (CTrackInfo item in sourceList)
                {

                    switch (item.EditFlag)
                    {

                        case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                        case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:

                            // This break leaves only the switch. The loop still walks the rest of
                            // the source list but writes nothing once every slot is used.
                            if (addCount >= removeImageIndex) break;
                            // ConvertItem fills the existing entry in place, so its return value
                            // is not needed and the entry keeps its position in destList.
                            ConvertItem(item, destListTmp[removeImage[addCount]]);
                            addCount += 1;
                        break;
                    }

                }
            }
        }

        // 参照を解除
        destListTmp = null;

        // The count is zero when intStartIndex is past the end, when no slot qualifies or when no
        // source track qualifies.
        return addCount;
    }

    /// <summary>
    /// Returns null for a null source. With a null dest a new V34 track is created; otherwise dest
    /// is filled in place and returned, which MoveCollection relies on.
    /// </summary>
    public static DataObjectV34.Device.UserAuth.CTrackInfo ConvertItem(CTrackInfo source, DataObjectV34.Device.UserAuth.CTrackInfo dest)
    {

        if (source == null)
        {
            return null;
        }

        if (dest == null)
        {
            dest = new DataObjectV34.Device.UserAuth.CTrackInfo();
        }


            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            // The ref argument is null, so ConvertTrackSetting creates a new setting and
            // dest.TrackSetting is replaced rather than updated.
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1);

            // 種別が追加の場合のみ
            if (source.TrackCounter != null)
            {

                // A new counter object replaces any earlier one. When source.TrackCounter is null
                // this block is skipped, and a reused dest keeps its previous counters.
                dest.TrackCounter = new DataObjectV34.Device.UserAuth.Parameter.CTrackCounter();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                    int iLoop = 0;

                    // トータル
                    dest.TrackCounter.TotalCounterList = new DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection();
                    // Each list is rebuilt from empty in source order, and the source lists must
                    // be non-null whenever TrackCounter is. A new element is created per item
                    // because the ref argument is null each time.
                    for (iLoop = 0; iLoop <= (source.TrackCounter.TotalCounterList.Count - 1); iLoop++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[iLoop], ref refNull2));
                    }

                    // コピー
                    dest.TrackCounter.CopyCounterList = new DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (iLoop = 0; iLoop <= (source.TrackCounter.CopyCounterList.Count - 1); iLoop++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[iLoop], ref refNull3));
                    }

                    // プリント
                    dest.TrackCounter.PrintCounterList = new DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (iLoop = 0; iLoop <= (source.TrackCounter.PrintCounterList.Count - 1); iLoop++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[iLoop], ref refNull4));
                    }

                    // スキャンファックス
                    dest.TrackCounter.ScanFaxCounterList = new DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (iLoop = 0; iLoop <= (source.TrackCounter.ScanFaxCounterList.Count - 1); iLoop++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[iLoop], ref refNull5));
                    }

                    // 総印刷長
                    dest.TrackCounter.TotalSizeCounterList = new DataObjectV34.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (iLoop = 0; iLoop <= (source.TrackCounter.TotalSizeCounterList.Count - 1); iLoop++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[iLoop], ref refNull6));
                    }
            }

            // Any flag other than Registered, Deleted and Modified maps to the zero value of the
            // V34 enum.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


        return dest;

    }
    /// <summary>
    /// Copies a V711 track setting into dest, creating dest when the ref argument is null so the
    /// caller's variable also receives the new object. source must be non-null, and the nested
    /// objects (TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit) must already exist on
    /// both sides.
    /// </summary>
    public static DataObjectV34.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(CTrackSetting source, ref DataObjectV34.Device.UserAuth.Parameter.CTrackSetting dest)
    {

        // インスタンス生成
        if (dest == null)
        {
            dest = new DataObjectV34.Device.UserAuth.Parameter.CTrackSetting();
        }


            dest.TrackID = source.TrackID;
            dest.TrackType = source.TrackType;
            dest.TrackName = source.TrackName;
            dest.TrackInfo = source.TrackInfo;
            dest.EnableTrackPassword = source.EnableTrackPassword;
            dest.TrackPassword = source.TrackPassword;

            // トータル
                dest.TotalPrint.Limit = source.TotalPrint.Limit;
                dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            // BwPrint
                // IsPrint here is always replaced by the function-limit rules below.
                dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                dest.BwPrint.Limit = source.BwPrint.Limit;

            // ColorPrint
                dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                dest.ColorPrint.Limit = source.ColorPrint.Limit;

            // ColorSend
                dest.ColorSend.IsSend = source.ColorSend.IsSend;

            // BoxNumberLimit
                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


                // "All" in any of the copy, print-send or print limits enables both colour and
                // black-and-white. Failing that, "BlackOnly" in any of them enables
                // black-and-white only; otherwise both are off. Example: EnableCopy2 "BlackOnly"
                // with EnablePrint2 "All" takes the first branch and enables both. Calling Equals
                // on the literal keeps a null limit from throwing, and null matches neither value.
                if ("All".Equals(source.FunctionLimit.EnableCopy2) || "All".Equals(source.FunctionLimit.EnablePrintSend2) || "All".Equals(source.FunctionLimit.EnablePrint2))
                {

                    // カラープリント= 使用可の場合
                    dest.ColorPrint.IsPrint = true;
                    dest.BwPrint.IsPrint = true;
                }
                else if ("BlackOnly".Equals(source.FunctionLimit.EnableCopy2) || "BlackOnly".Equals(source.FunctionLimit.EnablePrintSend2) || "BlackOnly".Equals(source.FunctionLimit.EnablePrint2))
                {

                    // モノクロプリント = 使用可の場合
                    dest.ColorPrint.IsPrint = false;
                    dest.BwPrint.IsPrint = true;
                }
                else
                {

                    // 両方 off
                    dest.ColorPrint.IsPrint = false;
                    dest.BwPrint.IsPrint = false;
                }

                // ColorSend
                if ("All".Equals(source.FunctionLimit.EnableFaxSend2) || "All".Equals(source.FunctionLimit.EnableScan2))
                {

                    // カラーセンドは使用可能
                    dest.ColorSend.IsSend = true;
                }
                else
                {

                    // カラーセンドは使用不可
                    dest.ColorSend.IsSend = false;
                }


        return dest;

    }
    /// <summary>
    /// Copies counter type and count into dest, creating dest when the ref argument is null; source
    /// must be non-null.
    /// </summary>
    public static DataObjectV34.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(CTypeCounter source, ref DataObjectV34.Device.UserAuth.Parameter.CTypeCounter dest)
    {

        if (dest == null)
        {
            dest = new DataObjectV34.Device.UserAuth.Parameter.CTypeCounter();
        }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

        return dest;
    }
    /// <summary>
    /// Same pattern as ConvertTypeCounter, copying size code and count.
    /// </summary>
    public static DataObjectV34.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(CSizeCounter source, ref DataObjectV34.Device.UserAuth.Parameter.CSizeCounter dest)
    {

        if (dest == null)
        {
            dest = new DataObjectV34.Device.UserAuth.Parameter.CSizeCounter();
        }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        return dest;
    }
}
}
