
/*
 * Converts tracking data from V711 to V40. Each track item carries a setting, an optional set of
 * counters, an edit flag and a counter-clear flag. CreateCollection builds a new V40 collection
 * with one converted item per source item. MoveCollection instead writes source items into
 * existing destination slots marked Appended or Modified, starting at a given index. Both go
 * through ConvertItem, which delegates to ConvertTrackSetting, ConvertTypeCounter and
 * ConvertSizeCounter and maps the edit flag through CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV40.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth;

/// <summary>
/// 総枚数上限・集計データ初期化回数のデータを変換する機能を定義します。
/// </summary>
public class CTrack
{
    /// <summary>
    /// グループ情報コレクションを生成する
    /// </summary>
    /// <param name="sourceList">変換元となるデータコレクション</param>
    /// <returns>変換後のデータコレクション</returns>
    public static DataObjectV40.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV711.Device.UserAuth.CTrackInfoCollection sourceList)
    {
        DataObjectV40.Device.UserAuth.CTrackInfoCollection destVal = new DataObjectV40.Device.UserAuth.CTrackInfoCollection();

        foreach (DataObjectV711.Device.UserAuth.CTrackInfo sourceItem in sourceList)
        {
            // Passing null makes ConvertItem allocate each item. A null entry in sourceList
            // becomes a null entry in the result, because ConvertItem returns null for it.
            destVal.Add(ConvertItem(sourceItem, null));
        }
        return destVal;
    }

    /// <summary>
    /// グループ情報コレクション内のデータを移行します。
    /// </summary>
    /// <param name="sourceList">変換元となるデータコレクション</param>
    /// <param name="destList">変換後のデータコレクション</param>
    /// <returns>処理を完了したアイテムの数</returns>
    public static int MoveCollection(DataObjectV711.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV40.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
    {
        // Indexes of the destination slots that may be overwritten. The array is grown by one
        // element each time Array.Resize is called.
        int[] arrSub = null;
        int intSubCount = 0;
        int intIndex = 0;

        // 上書きすべきアイテムのインデックスを取得
            // Runs only when the start index is before the last destination item. Otherwise
            // nothing is overwritten and 0 is returned.
            if (intStartIndex <= destList.Count - 1)
            {
                // Example: flags Registered, Appended, Registered, Modified with intStartIndex 0
                // give arrSub = [1, 3] and intSubCount = 2. Slots with any other flag are skipped.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified:
                            System.Array.Resize(ref arrSub, intSubCount + 1);
                            arrSub[intSubCount] = i;
                            intSubCount += 1;
                        break;
                    }
                }

                if (intSubCount > 0)
                {
                    // Eligible source items are paired in order with the collected slots. Source
                    // items with any other flag are passed over without using up a slot.
                    foreach (DataObjectV711.Device.UserAuth.CTrackInfo sourceItem in sourceList)
                    {
                        switch (sourceItem.EditFlag)
                        {
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                                // This break leaves the switch, not the foreach, so once the slots
                                // are used up the remaining source items are still visited but
                                // ignored.
                                if (intIndex >= intSubCount) break;
                                // dest is non-null here, so ConvertItem overwrites the existing
                                // destination object in place, and its return value can be
                                // discarded.
                                ConvertItem(sourceItem, destList[arrSub[intIndex]]);
                                intIndex += 1;
                            break;
                        }
                    }
                }
            }

        // The number of source items written, never more than intSubCount. Example: 2 slots and 5
        // eligible source items return 2.
        return intIndex;
    }

    /// <summary>
    /// Returns null for a null source. Otherwise it fills dest, or a new item when dest is null,
    /// and returns it.
    /// </summary>
    public static DataObjectV40.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV711.Device.UserAuth.CTrackInfo source, DataObjectV40.Device.UserAuth.CTrackInfo dest)
    {

        //sourceがnullの場合、nullを返して終了
        if (source == null)
        {
            return null;
        }

        //destがnullの場合、Newする
        if (dest == null)
        {
            dest = new DataObjectV40.Device.UserAuth.CTrackInfo();
        }

        //Convert処理
            // A new setting object is always built, so any setting already on a reused destination
            // is replaced rather than updated.
            DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            // Passing a null ref always makes ConvertTrackSetting create a new setting.
            // source.TrackSetting must be non-null, because it is read without a check.
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1);

            // When the source has no counters, dest.TrackCounter is left untouched. A reused
            // destination therefore keeps its old counters.
            if ((source.TrackCounter != null))
            {
                dest.TrackCounter = new DataObjectV40.Device.UserAuth.Parameter.CTrackCounter();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                    //V40_CTypeCounterCollection
                    int intCnt = 0;
                    // Each of the four type-counter lists, and the size-counter list below, is
                    // replaced by a new collection filled in source order. The null ref argument
                    // gives every element its own new object.
                    dest.TrackCounter.TotalCounterList = new DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intCnt = 0; intCnt <= source.TrackCounter.TotalCounterList.Count - 1; intCnt++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[intCnt], ref refNull2));
                    }

                    dest.TrackCounter.CopyCounterList = new DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intCnt = 0; intCnt <= source.TrackCounter.CopyCounterList.Count - 1; intCnt++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[intCnt], ref refNull3));
                    }

                    dest.TrackCounter.PrintCounterList = new DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intCnt = 0; intCnt <= source.TrackCounter.PrintCounterList.Count - 1; intCnt++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[intCnt], ref refNull4));
                    }

                    dest.TrackCounter.ScanFaxCounterList = new DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intCnt = 0; intCnt <= source.TrackCounter.ScanFaxCounterList.Count - 1; intCnt++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intCnt], ref refNull5));
                    }

                    //V40_CSizeCounterCollection
                    dest.TrackCounter.TotalSizeCounterList = new DataObjectV40.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (intCnt = 0; intCnt <= source.TrackCounter.TotalSizeCounterList.Count - 1; intCnt++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intCnt], ref refNull6));
                    }

            }

            // The two EEditFlag enums are distinct types, so the value goes through the shared
            // mapping helper instead of being assigned directly.
            dest.EditFlag = DataConvertV711.UnityToUnity.V711toV40.Common.CCommon.GetEditFlag(source.EditFlag);

            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

        return dest;
    }

    //■ V40_CTrackSettingCollection
    public static DataObjectV40.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV711.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV40.Device.UserAuth.Parameter.CTrackSetting dest)
    {

        //destがnullの場合、Newする
        if (dest == null)
        {
            dest = new DataObjectV40.Device.UserAuth.Parameter.CTrackSetting();
        }

        //Convert処理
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

            DataObjectV711.Device.UserAuth.Parameter.CFunctionLimit functionLimit = source.FunctionLimit;
            // "All" in any of Copy2, PrintSend2 or Print2 enables both colour and black-and-white
            // printing. Failing that, "BlackOnly" in any of them enables only black-and-white;
            // otherwise both are false. "All".Equals(null) is false, so null fields count as
            // neither value.
            if ("All".Equals(functionLimit.EnableCopy2) || "All".Equals(functionLimit.EnablePrintSend2) || "All".Equals(functionLimit.EnablePrint2))
            {
                dest.ColorPrint.IsPrint = true;
                dest.BwPrint.IsPrint = true;
            }
            else if ("BlackOnly".Equals(functionLimit.EnableCopy2) || "BlackOnly".Equals(functionLimit.EnablePrintSend2) || "BlackOnly".Equals(functionLimit.EnablePrint2))
            {
                dest.ColorPrint.IsPrint = false;
                dest.BwPrint.IsPrint = true;
            }
            else
            {
                dest.ColorPrint.IsPrint = false;
                dest.BwPrint.IsPrint = false;
            }

            // Sending is allowed only when FaxSend2 or Scan2 is exactly "All". "BlackOnly", "Off"
            // and null all give false.
            if ("All".Equals(functionLimit.EnableFaxSend2) || "All".Equals(functionLimit.EnableScan2))
            {
                dest.ColorSend.IsSend = true;
            }
            else
            {
                dest.ColorSend.IsSend = false;
            }
            functionLimit = null;

        //処理結果を返す
        return dest;

    }

    //■CTypeCounter -> V40_CTypeCounter
    public static DataObjectV40.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV711.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV40.Device.UserAuth.Parameter.CTypeCounter dest)
    {

        //destがnullの場合、Newする
        if (dest == null)
        {
            dest = new DataObjectV40.Device.UserAuth.Parameter.CTypeCounter();
        }

        //Convert処理
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

        //処理結果を返す
        return dest;

    }

    //■CSizeCounter -> V40_CSizeCounter
    public static DataObjectV40.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV711.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV40.Device.UserAuth.Parameter.CSizeCounter dest)
    {

        //destがnullの場合、Newする
        if (dest == null)
        {
            dest = new DataObjectV40.Device.UserAuth.Parameter.CSizeCounter();
        }

        //Convert処理
            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        //処理結果を返す
        return dest;

    } //ConvertSizeCounter

}
}
