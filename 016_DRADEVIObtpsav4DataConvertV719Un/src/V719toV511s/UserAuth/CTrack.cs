// Written from the V79toV511s copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV511s.UserAuth
{
    using static DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV511s.Common.CCommon;

/// <summary>
/// Converts V7.19 track records into V5.11s ones. CreateCollection builds new objects, while
/// MoveCollection writes converted data into existing destination entries.
/// </summary>
public class CTrack
{

#region Public Function

    /// <param name="sourceList">変換元</param>
    /// <returns>交換結果</returns>
    public static DataObjectV511s.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList)
    {
        // Builds a new list with one entry per source item, in source order. A null source item
        // adds a null entry, because ConvertItem returns null for it.
        DataObjectV511s.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV511s.Device.UserAuth.CTrackInfoCollection();

        foreach (DataObjectV719.Device.UserAuth.CTrackInfo source in sourceList)
        {
            // Passing null as dest makes ConvertItem allocate a new V5.11s object for each item.
            destList.Add(ConvertItem(source, null));
        }
        return destList;
    }

    /// <returns>放り込んだ件数</returns>
    public static int MoveCollection(DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV511s.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
    {
        // Holds the destination indices that may be overwritten. Array.Resize grows it by one slot
        // per match.
        int[] arrEditTarget = null; // 編集対象インデックス
        int intEditTargetCount = 0; // 編集対象数
        int intResultCount = 0; // 放り込んだ数

        // 対象がない場合は終了
        if (intStartIndex > destList.Count - 1)
        {
            // A start index past the end of destList means there are no slots, so 0 is returned.
            return intResultCount;
        }

        //編集対象権数量算出
        for (int i = intStartIndex; i <= destList.Count - 1; i++)
        {
            // Only Modified or Deleted entries, from intStartIndex onward, become slots. For
            // example, with destination flags [Registered, Modified, Deleted, Appended] and a
            // start of 0, the slots are {1, 2}.
            switch (destList[i].EditFlag)
            {
                case v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified:
                case v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    System.Array.Resize(ref arrEditTarget, intEditTargetCount + 1);
                    arrEditTarget[intEditTargetCount] = i;
                    intEditTargetCount += 1;
                break;
            }
        }

        if (intEditTargetCount <= 0)
        {
            // With no slots, the source list is never read.
            return intResultCount;
        }

        //それぞれのデータを代入する
        foreach (DataObjectV719.Device.UserAuth.CTrackInfo source in sourceList)
        {
            // Only Registered, Appended and Deleted source items are moved, in source order. Items
            // with any other flag are skipped.
            switch (source.EditFlag)
            {
                case v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                case v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                case v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:

                    // Once every slot is filled, each further matching item is skipped. The break
                    // leaves only the switch, so the loop still runs to the end.
                    if (intResultCount >= intEditTargetCount) break;
                    // Overwrites the existing destination object in place, including its EditFlag,
                    // so the return value is not needed. Continuing the example, sources
                    // [Appended, Modified, Registered, Appended] fill slot 1 from item 0 and slot
                    // 2 from item 2. Item 3 is dropped, and 2 is returned.
                    ConvertItem(source, destList[arrEditTarget[intResultCount]]);
                    intResultCount += 1;
                break;
            }
        }

        // Equals the number of slots filled, which is at most the number of slots found.
        return intResultCount;
    }

    /// <summary>
    /// A null source gives null. A null dest is replaced by a new object, and a non-null dest is
    /// updated and returned.
    /// </summary>
    public static DataObjectV511s.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV719.Device.UserAuth.CTrackInfo source, DataObjectV511s.Device.UserAuth.CTrackInfo dest)
    {
        if (source == null) { return null; }
        if (dest == null) { dest = new DataObjectV511s.Device.UserAuth.CTrackInfo(); }

            // Passing a null reference makes ConvertTrackSetting create a new setting object. Any
            // existing dest.TrackSetting is therefore replaced, not updated.
            DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting refNullTS = null;
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNullTS);

            // When the source counter is null, dest.TrackCounter is left unchanged.
            if (source.TrackCounter != null)
            {
                // A fresh counter replaces any counter dest already had. Its five lists are
                // rebuilt from the source in order, so each source list must be non-null.
                dest.TrackCounter = new DataObjectV511s.Device.UserAuth.Parameter.CTrackCounter();

                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                    int i = default(int);

                    dest.TrackCounter.TotalCounterList = new DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter refNull1 = null;
                        dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull1));
                    }

                    dest.TrackCounter.CopyCounterList = new DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull2));
                    }

                    dest.TrackCounter.PrintCounterList = new DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull3));
                    }

                    dest.TrackCounter.ScanFaxCounterList = new DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull4));
                    }

                    dest.TrackCounter.TotalSizeCounterList = new DataObjectV511s.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                    {
                        DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter refNullSC = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNullSC));
                    }

            }
            // Source flags outside the seven mapped cases become the default V5.11s flag.
            dest.EditFlag = GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

        return dest;
    }

    /// <summary>
    /// Copies the source fields into dest, creating dest first if it is null. The nested objects,
    /// such as TotalPrint and BoxNumberLimit, are written through dest's own instances, so they
    /// must already exist on dest. The source and its nested objects must be non-null.
    /// </summary>
    public static DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV719.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting dest)
    {
        if (dest == null) { dest = new DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting(); }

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

            // This copied value is overwritten below by the fax-send and scan function limits.
            dest.ColorSend.IsSend = source.ColorSend.IsSend;

                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

        // The IsPrint and IsSend values copied above are overwritten here from the function
        // limits, so this block must stay after them.
            // "All" in any of the three fields wins over "BlackOnly". For example, EnableCopy2 =
            // "BlackOnly" with EnablePrint2 = "All" makes colour and black-and-white printing both
            // True. Matching is exact and case-sensitive, and Nothing or any other value sets both
            // to False.
            if ("All".Equals(source.FunctionLimit.EnableCopy2) || "All".Equals(source.FunctionLimit.EnablePrintSend2) || "All".Equals(source.FunctionLimit.EnablePrint2))
            {
                dest.ColorPrint.IsPrint = true;
                dest.BwPrint.IsPrint = true;
            }
            else if ("BlackOnly".Equals(source.FunctionLimit.EnableCopy2) || "BlackOnly".Equals(source.FunctionLimit.EnablePrintSend2) || "BlackOnly".Equals(source.FunctionLimit.EnablePrint2))
            {
                dest.ColorPrint.IsPrint = false;
                dest.BwPrint.IsPrint = true;
            }
            else
            {
                dest.ColorPrint.IsPrint = false;
                dest.BwPrint.IsPrint = false;
            }

            // Colour sending is enabled only when the fax-send or scan limit is exactly "All".
            // "BlackOnly", null or any other value turns it off, and EnablePrintSend2 is not
            // considered here.
            if ("All".Equals(source.FunctionLimit.EnableFaxSend2) || "All".Equals(source.FunctionLimit.EnableScan2))
            {
                dest.ColorSend.IsSend = true;
            }
            else
            {
                dest.ColorSend.IsSend = false;
            }

        return dest;
    }

    /// <summary>
    /// Copies the counter type and count, reusing dest when one is passed in. A null source throws.
    /// </summary>
    public static DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter dest)
    {
        if (dest == null) { dest = new DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter(); }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
        return dest;
    }

    /// <summary>
    /// Copies the size code and count, reusing dest when one is passed in. A null source throws.
    /// </summary>
    public static DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter dest)
    {
        if (dest == null) { dest = new DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter(); }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;
        return dest;
    }

#endregion

}
}
