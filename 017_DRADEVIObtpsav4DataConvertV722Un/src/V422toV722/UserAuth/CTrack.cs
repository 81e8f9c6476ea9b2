// Written from the V422toV74 copy of this class in DataConvertV74 (108), read as V7.22.

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V422toV722.UserAuth
{
    using SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth;
    using SrcParam = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter;
    using SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common;
    using DstAuth = DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth;
    using DstParam = DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter;
    using DstCommon = DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common;

/// <summary>
/// Converts V4.22 track records into V7.22 ones. CreateCollection builds a fresh collection, while
/// MoveCollection writes converted entries over selected rows of an existing collection. Both hand
/// each record to ConvertItem, which uses ConvertTrackSetting, ConvertTypeCounter and
/// ConvertSizeCounter.
/// </summary>
public class CTrack
{

#region Public Function
    /// <summary>
    /// Every source entry is converted with dest null, so each result is a new object. Order is
    /// kept, and a null entry in sourceList becomes a null entry in destList because ConvertItem
    /// returns null for it.
    /// </summary>
    public static DstAuth.CTrackInfoCollection CreateCollection(SrcAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
    {

        DstAuth.CTrackInfoCollection destList = new DstAuth.CTrackInfoCollection();
        foreach (SrcAuth.CTrackInfo source in sourceList)
        {
            destList.Add(ConvertItem(source, null, IsMonochrome));
        }

        return destList;

    }

    /// <summary>
    /// Takes the destination rows from intStartIndex on whose flag is Changed or Added, and
    /// overwrites them in order with the source entries flagged Registered, Modified or Appended.
    /// It returns how many were written; destList is never reassigned, and the rows are updated in
    /// place. Example: intStartIndex 1 with destination flags Added, Changed, another flag, Added
    /// collects rows 1 and 3. Sources flagged Registered, another flag, Modified, Appended then
    /// write the Registered one to row 1 and the Modified one to row 3. The Appended one is
    /// skipped, and 2 is returned.
    /// </summary>
    public static int MoveCollection(SrcAuth.CTrackInfoCollection sourceList, ref DstAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
    {

        // The index array starts as null. Array.Resize creates it on the first match and grows it
        // by one on each later one, so its length always equals destCount.
        int[] IntDestIndex = null;
        int destCount = 0;
        int sourceCount = 0;

            // Destinations are collected only when intStartIndex is not past Count - 1;
            // otherwise nothing is collected, no source entry is converted and the function
            // returns 0.
            if (intStartIndex <= destList.Count - 1)
            {
                int i = default(int);
                // Rows before intStartIndex are never touched, even when they carry a matching
                // flag.
                for (i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case DstCommon.CEnumDefine.EEditFlag.Changed:
                        case DstCommon.CEnumDefine.EEditFlag.Added:
                            System.Array.Resize(ref IntDestIndex, destCount + 1);
                            IntDestIndex[destCount] = i;
                            destCount += 1;
                        break;
                    }
                }
            }

        // With no collected rows, the source list is not read at all.
        if (destCount > 0)
        {
            // Default, Changed and Added source entries are paired in order with the collected
            // targets. Such entries beyond the targets are not written.
            foreach (SrcAuth.CTrackInfo source in sourceList)
            {
                switch (source.EditFlag)
                {
                    case SrcCommon.CEnumDefine.EEditFlag.Registered:
                    case SrcCommon.CEnumDefine.EEditFlag.Modified:
                    case SrcCommon.CEnumDefine.EEditFlag.Appended:
                        // This break only leaves the switch. The loop still walks the rest of
                        // sourceList but writes nothing more, so sourceCount can never exceed
                        // destCount.
                        if (sourceCount >= destCount) break;
                        // The target is an existing row, so ConvertItem fills that object, and its
                        // return value (the same object) is not needed.
                        ConvertItem(source, destList[IntDestIndex[sourceCount]], IsMonochrome);
                        sourceCount += 1;
                    break;
                }
            }
        }

        // A start index past the end, or no Changed or Added rows, gives 0.
        return sourceCount;

    }

    /// <summary>
    /// Returns null for a null source. Otherwise it fills dest, creating it when null, and returns
    /// that same object.
    /// </summary>
    public static DstAuth.CTrackInfo ConvertItem(SrcAuth.CTrackInfo source, DstAuth.CTrackInfo dest, bool IsMonochrome)
    {

        if (source == null) { return null; }
        if (dest == null) { dest = new DstAuth.CTrackInfo(); }

            // refNull1 starts null, so a new setting is always built. It replaces any TrackSetting
            // a reused row had, and nothing of the old setting is kept.
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
            // Without a source counter, dest.TrackCounter is left as it was, so a reused row keeps
            // its old counters.
            if (source.TrackCounter != null)
            {
                dest.TrackCounter = new DstParam.CTrackCounter();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                    int i = 0;
                    dest.TrackCounter.TotalCounterList = new DstParam.CTypeCounterCollection();
                    // Each counter list is rebuilt as a new collection with one entry per source
                    // entry, in the same order. The fresh null ref per entry makes
                    // ConvertTypeCounter create a separate object each time, and an empty source
                    // list gives an empty list.
                    for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                    }

                    dest.TrackCounter.CopyCounterList = new DstParam.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                    }

                    dest.TrackCounter.PrintCounterList = new DstParam.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                    }

                    dest.TrackCounter.ScanFaxCounterList = new DstParam.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                    }

                    // Size counters follow the same pattern through ConvertSizeCounter.
                    dest.TrackCounter.TotalSizeCounterList = new DstParam.CSizeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                    }

            }
            // These two values are set for every non-null source, whether or not a counter was
            // present.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


        return dest;

    }

    /// <summary>
    /// dest is passed by ref, so when the caller passes null, the caller's variable receives the
    /// new setting. source is read without a null check. IsMonochrome picks which rule turns the
    /// print and send flags into the text limits.
    /// </summary>
    public static DstParam.CTrackSetting ConvertTrackSetting(SrcParam.CTrackSetting source, ref DstParam.CTrackSetting dest, bool IsMonochrome)
    {

        if (dest == null) { dest = new DstParam.CTrackSetting(); }

            dest.TrackID = source.TrackID;
            dest.TrackType = source.TrackType;
            dest.TrackName = source.TrackName;
            dest.TrackInfo = source.TrackInfo;
            dest.EnableTrackPassword = source.EnableTrackPassword;
            dest.TrackPassword = source.TrackPassword;
            dest.AccountStop = source.AccountStop;

                // The limit values are written into sub-objects that dest already holds; none are
                // created here.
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


                // On a colour device, copy, scan and print become "All" whenever
                // ColorPrint.IsPrint is true. They become "BlackOnly" when only BwPrint.IsPrint is
                // true, and "Off" when neither is. Example: ColorPrint.IsPrint false and
                // BwPrint.IsPrint true give "BlackOnly" for all three.
                if (IsMonochrome == false)
                {
                    if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == true)
                    {
                        dest.FunctionLimit.EnableCopy2 = "All";
                        dest.FunctionLimit.EnableScan2 = "All";
                        dest.FunctionLimit.EnablePrint2 = "All";

                    }
                    else if (source.ColorPrint.IsPrint == false && source.BwPrint.IsPrint == true)
                    {
                        dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                        dest.FunctionLimit.EnableScan2 = "BlackOnly";
                        dest.FunctionLimit.EnablePrint2 = "BlackOnly";

                    }
                    else if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == false)
                    {
                        dest.FunctionLimit.EnableCopy2 = "All";
                        dest.FunctionLimit.EnableScan2 = "All";
                        dest.FunctionLimit.EnablePrint2 = "All";

                    }
                    else
                    {
                        dest.FunctionLimit.EnableCopy2 = "Off";
                        dest.FunctionLimit.EnableScan2 = "Off";
                        dest.FunctionLimit.EnablePrint2 = "Off";
                    }

                    // Fax send and print send are never "Off" on this path; only ColorSend.IsSend
                    // chooses between "All" and "BlackOnly".
                    if (source.ColorSend.IsSend == true)
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "All";
                        dest.FunctionLimit.EnablePrintSend2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                        dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                    }
                }
                else
                {
                    // On a monochrome device, copy, print and print send are always "All",
                    // regardless of the IsPrint flags. Only fax send and scan follow
                    // ColorSend.IsSend.
                    dest.FunctionLimit.EnableCopy2 = "All";
                    dest.FunctionLimit.EnablePrint2 = "All";
                    dest.FunctionLimit.EnablePrintSend2 = "All";
                    if (source.ColorSend.IsSend == true)
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "All";
                        dest.FunctionLimit.EnableScan2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                        dest.FunctionLimit.EnableScan2 = "BlackOnly";
                    }
                }

            // Both custom patterns are switched off on every converted setting, and no source
            // value is read for them.
            dest.CopyCustomPattern.IsEnable = false;
            dest.ScanCustomPattern.IsEnable = false;


        return dest;

    }

    /// <summary>
    /// Copies type and count into dest, creating it when the caller passes null; the caller's
    /// variable then holds the new counter.
    /// </summary>
    public static DstParam.CTypeCounter ConvertTypeCounter(SrcParam.CTypeCounter source, ref DstParam.CTypeCounter dest)
    {

        if (dest == null) { dest = new DstParam.CTypeCounter(); }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

        return dest;

    }

    /// <summary>
    /// Works the same way as ConvertTypeCounter, for a size code and its count.
    /// </summary>
    public static DstParam.CSizeCounter ConvertSizeCounter(SrcParam.CSizeCounter source, ref DstParam.CSizeCounter dest)
    {

        if (dest == null) { dest = new DstParam.CSizeCounter(); }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        return dest;

    }

#endregion

}
}
