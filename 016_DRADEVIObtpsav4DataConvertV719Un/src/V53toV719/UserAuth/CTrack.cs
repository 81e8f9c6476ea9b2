// Written from the V53toV79 copy of this class in DataConvertV79 (020), read as V7.19.


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V53toV719.UserAuth
{
    using DRADEVIO.bt.psa.v4;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;

/// <summary>
/// Converts V53 track records, with their settings and counters, into V719 track records, either as
/// a new collection or by writing into existing slots of a V719 collection.
/// </summary>
public class CTrack
{

    /// <summary>
    /// Export path: builds a fresh V719 collection with one converted entry per source entry, in
    /// source order; an empty source gives an empty collection.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV53.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
    {
        DataObjectV719.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV719.Device.UserAuth.CTrackInfoCollection();

        foreach (DataObjectV53.Device.UserAuth.CTrackInfo item in sourceList)
        {
            // Passing null as the target makes ConvertItem allocate a new V719 item; a null source
            // entry yields null, which is handed to Add as is.
            destList.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo)item, null, IsMonochrome));
        }

        return destList;

    }

    /// <summary>
    /// Import path: overwrites existing V719 items in place instead of adding new ones, and returns
    /// how many source items were written, which is 0 when intStartIndex is past the end of
    /// destList or no slot qualifies.
    /// </summary>
    public static int MoveCollection(DataObjectV53.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV719.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
    {

        // Indices into destList of the slots that may receive data, grown by one element with each
        // hit, so it stays null when no slot qualifies.
        int[] CreateIndexList = null;
        int CreateIndex = 0;
        int i = 0;

        int intLoop = default(int);

            //destListに設定すべきオブジェクトの配列の作成
            if (intStartIndex <= (destList.Count - 1))
            {
                // Scans from intStartIndex to the end; slots before intStartIndex are never
                // collected.
                for (intLoop = intStartIndex; intLoop <= destList.Count - 1; intLoop++)
                {
                    // Only Appended or Modified slots are collected; every other flag leaves the
                    // slot untouched.
                    switch (destList[intLoop].EditFlag)
                    {
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                            System.Array.Resize(ref CreateIndexList, CreateIndex + 1);
                            CreateIndexList[CreateIndex] = intLoop;
                            CreateIndex += 1;
                            break;
                        default:
                        break;
                    }
                }
                // Pairing is positional: the nth source item whose flag is Undefined, New_ or
                // Update is written into the nth collected slot. Such source items beyond the
                // collected slots are not written.
                if (CreateIndex > 0)
                {
                    // Example: slots from intStartIndex 2 flagged Registered, Appended, Modified,
                    // Deleted, Appended give CreateIndexList {3, 4, 6}; source flags Modified,
                    // Deleted, Registered, Appended, Modified then write source 0 to slot 3,
                    // source 2 to slot 4, source 3 to slot 6, skip the last one, and return 3.
                    foreach (DataObjectV53.Device.UserAuth.CTrackInfo item in sourceList)
                    {
                        switch (item.EditFlag)
                        {
                            case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // This break leaves only the switch, so the loop keeps running
                                // over the remaining source items but writes nothing more.
                                if (i >= CreateIndex) break;
                                // The slot object itself is kept and filled, so ConvertItem's
                                // return value is not needed here; it is that same object.
                                ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo)item, destList[CreateIndexList[i]], IsMonochrome);
                                i += 1;
                                break;
                            default:
                            break;
                        }

                    }
                }
            }
            // i counts the written items and never exceeds CreateIndex.
            return i;
    }
    //*********************************************************
    //   ユニティ  -->  ユニティ　　個別変換領域
    //   CTrackInfoのアイテムの変換※要約すべき場合、編集して下さい。
    //*********************************************************
    public static DataObjectV719.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV53.Device.UserAuth.CTrackInfo source, DataObjectV719.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
    {
        // A null source gives null without touching dest.
        if (source == null)
        {
            return null;
        }

        //conv
        if (dest == null)
        {
            // Reached on the export path, where dest is null; a new object made here is only
            // returned, never stored in a collection by this method.
            dest = new DataObjectV719.Device.UserAuth.CTrackInfo();
        }
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            // refNull1 is null, so ConvertTrackSetting always builds a new setting and
            // dest.TrackSetting is replaced, even when dest is an existing slot;
            // source.TrackSetting is read without a check and must not be null.
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
            // With no source counter, dest.TrackCounter keeps whatever it held, so a reused slot
            // keeps its old counter.
            if (source.TrackCounter != null)
            {
                // A new counter object replaces any existing one, and each of its five lists is
                // rebuilt from scratch, so nothing from a previous counter survives.
                dest.TrackCounter = new DataObjectV719.Device.UserAuth.Parameter.CTrackCounter();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                    int index = 0;

                    dest.TrackCounter.TotalCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    // Copies entries by position; each source list must be non-null because Count
                    // is read directly, and an empty list gives an empty destination list.
                    for (index = 0; index <= source.TrackCounter.TotalCounterList.Count - 1; index++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[index], ref refNull2));
                    }
                    dest.TrackCounter.CopyCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (index = 0; index <= source.TrackCounter.CopyCounterList.Count - 1; index++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[index], ref refNull3));
                    }
                    dest.TrackCounter.PrintCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (index = 0; index <= source.TrackCounter.PrintCounterList.Count - 1; index++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[index], ref refNull4));
                    }
                    dest.TrackCounter.ScanFaxCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (index = 0; index <= source.TrackCounter.ScanFaxCounterList.Count - 1; index++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[index], ref refNull5));
                    }
                    // Size counters go through ConvertSizeCounter, which copies a size code
                    // instead of a counter type.
                    dest.TrackCounter.TotalSizeCounterList = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (index = 0; index <= source.TrackCounter.TotalSizeCounterList.Count - 1; index++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[index], ref refNull6));
                    }

            }

            // The edit flag is set after the nested data and is mapped by member name through
            // GetEditFlag.
            dest.EditFlag = DataConvertV719.UnityToUnity.V53toV719.Common.CCommon.GetEditFlag(source.EditFlag);
            // Copied whether or not the source has a counter.
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

        return dest;

    }

    /// <summary>
    /// Copies the track setting field by field into dest, creating it when the caller's variable is
    /// null; because dest is passed by ref, the caller's variable then refers to the new object as
    /// well.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV53.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV719.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
    {
        if (dest == null)
        {
            dest = new DataObjectV719.Device.UserAuth.Parameter.CTrackSetting();
        }
            // Scalar fields are copied as they are, the password included; fields not listed here
            // keep whatever dest already held.
            dest.TrackID = source.TrackID;
            dest.TrackType = source.TrackType;
            dest.TrackName = source.TrackName;
            dest.TrackInfo = source.TrackInfo;
            dest.EnableTrackPassword = source.EnableTrackPassword;
            dest.TrackPassword = source.TrackPassword;
            dest.AccountStop = source.AccountStop;

                // The limit groups and FunctionLimit are written member by member into sub-objects
                // dest already holds, so those must be non-null on both source and dest.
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

                // Colour-capable devices take the three colour-mode strings unchanged.
                if (IsMonochrome == false)
                {
                    dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                }
                else
                {
                    // On a monochrome device a "BlackOnly" setting becomes "All" for copy, print
                    // and print-send, while any other value, null included, passes through
                    // unchanged; for example EnablePrint2 "BlackOnly" with IsMonochrome true
                    // becomes "All".
                    if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                    {
                        dest.FunctionLimit.EnableCopy2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    }
                    if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
                    {
                        dest.FunctionLimit.EnablePrint2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    }
                    if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
                    {
                        dest.FunctionLimit.EnablePrintSend2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                }

                // Scan and fax-send modes are copied unchanged whatever IsMonochrome is.
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;


        return dest;

    }

    /// <summary>
    /// Copies counter type and count into dest, creating dest when the caller's variable is null;
    /// ConvertItem passes a null variable each time, so every call from there yields a new object.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV53.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
    {

        if (dest == null)
        {
            dest = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounter();
        }
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

        return dest;

    }
    /// <summary>
    /// Same pattern as ConvertTypeCounter, copying the size code and count.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV53.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
    {

        if (dest == null)
        {
            dest = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounter();
        }
            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        return dest;

    }

}
}
