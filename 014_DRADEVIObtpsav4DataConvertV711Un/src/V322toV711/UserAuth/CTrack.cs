/*
 * Converts V322 track records into V711 track records, either as a new collection
 * (CreateCollection) or by overwriting marked entries of an existing V711 collection in place
 * (MoveCollection). Both pass each record through ConvertItem. ConvertItem builds or fills the
 * destination, gives it a fresh TrackSetting from ConvertTrackSetting, and rebuilds its five
 * counter lists one element at a time with ConvertTypeCounter and ConvertSizeCounter.
 * ConvertTrackSetting also derives the V711 string function limits from the V322 print and send
 * flags, using either a color rule set or a monochrome one depending on IsMonochrome. Every method
 * is static and no state is kept between calls.
 */
#region using
using System;
#endregion

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.UserAuth
{
public class CTrack
{
    /// <summary>
    /// Each source entry is converted with a null destination, so every element is a new V711
    /// object, and the output keeps the source order and count. A null entry adds a null element
    /// because ConvertItem returns null for it. sourceList is enumerated without a check.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
    {
        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfoCollection retCollection = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfoCollection();

        foreach (DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo current in sourceList)
        {
            retCollection.Add(CTrack.ConvertItem(current, null, IsMonochrome));
        }

        return retCollection;
    }

    /// <summary>
    /// Works in two passes. The first records the indices from intStartIndex on whose V711 flag is
    /// Appended or Modified. The second converts qualifying source entries into those slots in
    /// place and returns how many it wrote. Example: with slots 2 and 5 marked and three qualifying
    /// sources, the first two sources fill slots 2 and 5 and the result is 2. destList itself is
    /// never reassigned.
    /// </summary>
    public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
    {
        // Indices of the marked destination slots in ascending order; stays null until the first
        // match.
        int[] changedIndexList = null;
        // Number of marked slots found, which is also the current length of changedIndexList.
        int intChangedCount = 0;
        // Number of source entries written so far; it is also the position in changedIndexList of
        // the next slot to fill, and the return value.
        int intCount = 0;

        // The method does nothing and returns 0 when intStartIndex is past the last index.
        if (intStartIndex <= destList.Count - 1)
        {
            for (int i = intStartIndex; i <= destList.Count - 1; i++)
            {
                var enumVaue = destList[i].EditFlag;
                if ((enumVaue == DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended) || (enumVaue == DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified))
                {
                    // The index array grows by exactly one per match. The old array is copied into
                    // one a slot longer, and since intChangedCount equals the old length, Math.Min
                    // keeps every earlier index. Example: [2] becomes [2, 5] when slot 5 matches.
                    int[] destArray = changedIndexList;
                    changedIndexList = new int[intChangedCount + 1];
                    if (destArray != null)
                    {
                        Array.Copy(destArray, changedIndexList, Math.Min(intChangedCount + 1, destArray.Length));
                    }
                    changedIndexList[intChangedCount] = i;
                    intChangedCount++;
                }
            }

            if (intChangedCount > 0)
            {
                // Source entries are paired with marked destination slots purely by order, so the
                // nth qualifying source entry overwrites the nth marked slot. Qualifying source
                // entries beyond the marked slots are not written.
                foreach (DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo current in sourceList)
                {
                    var enumVaue = current.EditFlag;
                    // Source entries with any other flag are skipped and use up no destination
                    // slot.
                    if ((enumVaue == DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered) || (enumVaue == DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended) || (enumVaue == DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified))
                    {
                        // Stops once every marked slot is filled, so the count never exceeds
                        // intChangedCount.
                        if (intCount >= intChangedCount) break;
                        // ConvertItem writes into the existing destination object, so the
                        // reference held in destList stays the same and the return value is not
                        // needed.
                        CTrack.ConvertItem(current, destList[changedIndexList[intCount]], IsMonochrome);
                        intCount++;
                    }
                }
            }
        }

        return intCount;
    }

    /// <summary>
    /// Fills dest when one is given, otherwise a new object, and returns it; a null source returns
    /// null and leaves dest untouched. TrackSetting is always replaced, but TrackCounter is
    /// replaced only when the source has one, so a reused dest keeps its old counter when the
    /// source has none.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
    {
        if (source == null) return null;
        if (dest == null) dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfo();

        // Passing null makes ConvertTrackSetting build a new setting rather than update the one
        // dest already holds. source.TrackSetting is read there without a check.
        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting WkCTrackSetting = null;
        dest.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, ref WkCTrackSetting, IsMonochrome);

        if (source.TrackCounter != null)
        {
            // A fresh counter discards whatever counters dest had, and each of the five lists
            // below starts empty. The source lists are read without null checks.
            dest.TrackCounter = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackCounter();
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackCounter WkTrackCounter = dest.TrackCounter;

            WkTrackCounter.TrackID = source.TrackCounter.TrackID;

            WkTrackCounter.TrackType = source.TrackCounter.TrackType;

            WkTrackCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
            for (int index1 = 0; index1 <= source.TrackCounter.TotalCounterList.Count - 1; index1++)
            {
                // Reset to null on each pass so ConvertTypeCounter creates a separate object for
                // every element.
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter WkCTypeCounter = null;
                WkTrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[index1], ref WkCTypeCounter));
            }

            WkTrackCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
            for (int index1 = 0; index1 <= source.TrackCounter.CopyCounterList.Count - 1; index1++)
            {
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter WkCTypeCounter = null;
                WkTrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[index1], ref WkCTypeCounter));
            }

            WkTrackCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
            for (int index1 = 0; index1 <= source.TrackCounter.PrintCounterList.Count - 1; index1++)
            {
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter WkCTypeCounter = null;
                WkTrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[index1], ref WkCTypeCounter));
            }

            WkTrackCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
            for (int index1 = 0; index1 <= source.TrackCounter.ScanFaxCounterList.Count - 1; index1++)
            {
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter WkCTypeCounter = null;
                WkTrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[index1], ref WkCTypeCounter));
            }

            // Size counters go through ConvertSizeCounter, which carries SizeCode instead of
            // CounterType.
            WkTrackCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounterCollection();
            for (int index1 = 0; index1 <= source.TrackCounter.TotalSizeCounterList.Count - 1; index1++)
            {
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter WkCTypeCounter = null;
                WkTrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[index1], ref WkCTypeCounter));
            }

        }

        // The V322 flag is mapped onto the V711 flag type through CCommon.GetEditFlag rather than
        // copied directly.
        dest.EditFlag = V322toV711.Common.CCommon.GetEditFlag(source.EditFlag);

        dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

        return dest;
    }

    /// <summary>
    /// Copies the V322 setting into dest, creating dest when null, and returns it. TotalPrint,
    /// BwPrint, ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit and the custom patterns are
    /// taken from dest and written in place, never created here. source and its nested parts are
    /// read without checks.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
    {
        if (dest == null) dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting();

        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting WkCTrackSetting = dest;

        WkCTrackSetting.TrackID = source.TrackID;

        WkCTrackSetting.TrackType = source.TrackType;

        WkCTrackSetting.TrackName = source.TrackName;

        WkCTrackSetting.TrackInfo = source.TrackInfo;

        WkCTrackSetting.EnableTrackPassword = source.EnableTrackPassword;

        WkCTrackSetting.TrackPassword = source.TrackPassword;

        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTotalPrint WkTotalPrint = WkCTrackSetting.TotalPrint;
        WkTotalPrint.Limit = source.TotalPrint.Limit;
        WkTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CBwPrint WkBwPrint = WkCTrackSetting.BwPrint;
        WkBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
        WkBwPrint.IsPrint = source.BwPrint.IsPrint;
        WkBwPrint.Limit = source.BwPrint.Limit;

        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CColorPrint WkColorPrint = WkCTrackSetting.ColorPrint;
        WkColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
        WkColorPrint.IsPrint = source.ColorPrint.IsPrint;
        WkColorPrint.Limit = source.ColorPrint.Limit;

        WkCTrackSetting.ColorSend.IsSend = source.ColorSend.IsSend;

        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackBoxLimit WkBoxNumberLimit = WkCTrackSetting.BoxNumberLimit;
        WkBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
        WkBoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
        WkBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
        WkBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CFunctionLimit WkFunctionLimit = WkCTrackSetting.FunctionLimit;
        // Color rule for Copy2, Scan2 and Print2: ColorPrint.IsPrint true gives All; otherwise
        // BwPrint.IsPrint true gives BlackOnly; otherwise Off. Example: ColorPrint true with
        // BwPrint false still gives All, and both false gives Off.
        if (!IsMonochrome)
        {
            if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                WkFunctionLimit.EnableCopy2 = "All";
                WkFunctionLimit.EnableScan2 = "All";
                WkFunctionLimit.EnablePrint2 = "All";
            }
            else if ((!source.ColorPrint.IsPrint && source.BwPrint.IsPrint))
            {
                WkFunctionLimit.EnableCopy2 = "BlackOnly";
                WkFunctionLimit.EnableScan2 = "BlackOnly";
                WkFunctionLimit.EnablePrint2 = "BlackOnly";
            }
            else if ((source.ColorPrint.IsPrint && !source.BwPrint.IsPrint))
            {
                // 既存の動作差分を無くす為に変更 CE移設時動作確認済み
                WkFunctionLimit.EnableCopy2 = "All";
                WkFunctionLimit.EnableScan2 = "All";
                WkFunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                WkFunctionLimit.EnableCopy2 = "Off";
                WkFunctionLimit.EnableScan2 = "Off";
                WkFunctionLimit.EnablePrint2 = "Off";
            }
            // Under the color rule the two send limits are never Off: ColorSend.IsSend picks All,
            // otherwise BlackOnly.
            if (source.ColorSend.IsSend)
            {
                WkFunctionLimit.EnableFaxSend2 = "All";
                WkFunctionLimit.EnablePrintSend2 = "All";
            }
            else
            {
                WkFunctionLimit.EnableFaxSend2 = "BlackOnly";
                WkFunctionLimit.EnablePrintSend2 = "BlackOnly";
            }
        }
        // Mono
        else
        {
            // Monochrome rule: copy, print and print-send are All whatever the print flags are,
            // and only fax send and scan follow ColorSend.IsSend.
            WkFunctionLimit.EnableCopy2 = "All";
            WkFunctionLimit.EnablePrint2 = "All";
            WkFunctionLimit.EnablePrintSend2 = "All";
            if (source.ColorSend.IsSend)
            {
                WkFunctionLimit.EnableFaxSend2 = "All";
                WkFunctionLimit.EnableScan2 = "All";
            }
            else
            {
                WkFunctionLimit.EnableFaxSend2 = "BlackOnly";
                WkFunctionLimit.EnableScan2 = "BlackOnly";
            }
        }

        // The custom patterns are always disabled; nothing in the source is read for them.
        WkCTrackSetting.CopyCustomPattern.IsEnable = false;
        WkCTrackSetting.ScanCustomPattern.IsEnable = false;

        return dest;
    }

    /// <summary>
    /// Copies CounterType and Count into dest, creating it when null; source is read without a
    /// check.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter dest)
    {
        if (dest == null) dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter();

        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter WkCTypeCounter = dest;
        WkCTypeCounter.CounterType = source.CounterType;
        WkCTypeCounter.Count = source.Count;
        return dest;
    }

    /// <summary>
    /// Copies SizeCode and Count into dest, creating it when null; source is read without a check.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter dest)
    {
        if (dest == null) dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter();

        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter WkCSizeCounter = dest;
        WkCSizeCounter.SizeCode = source.SizeCode;
        WkCSizeCounter.Count = source.Count;
        return dest;
    }

}
}
