

/*
 * Turns V79 track records into V322 ones in the same shape as the user conversion.
 * CreateCollection and MoveCollection hand items to ConvertItem, which rebuilds the track setting
 * through ConvertTrackSetting and, when the source has one, the track counter lists through
 * ConvertTypeCounter and ConvertSizeCounter. No app option is involved: the V79 "2" function-limit
 * strings decide the V322 print and send permissions directly. MoveCollection matches different
 * flags than the user version: it reuses dest slots flagged Appended or Deleted and fills them
 * from source items flagged Registered, Modified or Appended.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV322.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;

public class CTrack
{

#region DataCollectionConvertFunction

    /// <summary>
    /// Builds a new V322 collection with one converted track per source item, in order. A null
    /// source entry becomes a null entry, and an empty source gives an empty collection.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfoCollection sourceList)
    {
        DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection();

        foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo sourceItem in sourceList)
        {
            destList.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo)sourceItem, null));
        }

        return destList;

    }

    /// <summary>
    /// Returns how many dest slots were overwritten. Example: with intStartIndex 0 and dest flags
    /// Deleted, another flag and Appended, slots 0 and 2 are collected. Source items flagged
    /// Appended, Deleted and Registered then fill slot 0, skip the Deleted item, fill slot 2, and
    /// return 2.
    /// </summary>
    public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
    {

        // Holds the indices of reusable dest slots and grows one at a time. It stays null when no
        // slot matches.
        int[] intAddList = null;

        int intAddCount = ((int)(0));
        // Counts the filled slots, indexes the next slot to use, and is the return value.
        int intSourceIndex = ((int)(0));

            // Nothing is written and 0 is returned when intStartIndex is past the last index.
            if (intStartIndex <= destList.Count - 1)
            {
                for (int intLoopCount = intStartIndex; intLoopCount <= destList.Count - 1; intLoopCount++)
                {
                    switch (destList[intLoopCount].EditFlag)
                    {
                        case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            System.Array.Resize(ref intAddList, intAddCount + 1);
                            intAddList[intAddCount] = intLoopCount;
                            intAddCount += 1;
                        break;
                    }
                }

                if (intAddCount > 0)
                {
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo sourceItem in sourceList)
                    {
                        // Source items flagged none, edit or addedit fill slots in order, and any
                        // other flag is skipped. Once every collected slot is used, the remaining
                        // source entries are not written.
                        switch (sourceItem.EditFlag)
                        {
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                                // The break only leaves the switch, so extra source items are
                                // still visited but ignored, and unused slots keep their old
                                // content.
                                if (intSourceIndex >= intAddCount) break;
                                // Writes into the existing dest entry in place, so fields that
                                // ConvertItem leaves alone, such as a TrackCounter when the source
                                // has none, keep their earlier values.
                                ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo)sourceItem, destList[intAddList[intSourceIndex]]);
                                intSourceIndex += 1;
                                break;
                            default:
                            break;
                        }
                    }
                }
            }
        return intSourceIndex;
    }

#endregion

#region Convert Function

    /// <summary>
    /// A null source returns null. Otherwise dest, created when null, receives a rebuilt
    /// TrackSetting, a rebuilt TrackCounter when the source has one, the mapped edit flag and the
    /// counter-clear flag, and is then returned.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo dest)
    {

        DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo retInfo = default(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo);

        if (source == null) { return null; }

        if (dest == null)
        {
            dest = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo();
        }

            DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            // The setting is always a new object, so a setting already held by a reused dest is
            // replaced. source.TrackSetting must be non-null, because ConvertTrackSetting reads it
            // without a check.
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1);

            // This parses as (source.TrackCounter == null) == false, meaning the source has a
            // counter. Without one, dest.TrackCounter is left as it was.
            if (source.TrackCounter == null == false)
            {

                dest.TrackCounter = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackCounter();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                    int intVar = 0;

                    // Each of the five lists starts empty and gets one new converted element per
                    // source element, in order. Each source list must be non-null, because its
                    // Count is read directly.
                    dest.TrackCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intVar = 0; intVar <= source.TrackCounter.TotalCounterList.Count - 1; intVar++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[intVar], ref refNull2));
                    }

                    dest.TrackCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intVar = 0; intVar <= source.TrackCounter.CopyCounterList.Count - 1; intVar++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[intVar], ref refNull3));
                    }

                    dest.TrackCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intVar = 0; intVar <= source.TrackCounter.PrintCounterList.Count - 1; intVar++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[intVar], ref refNull4));
                    }

                    dest.TrackCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intVar = 0; intVar <= source.TrackCounter.ScanFaxCounterList.Count - 1; intVar++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intVar], ref refNull5));
                    }

                    dest.TrackCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (intVar = 0; intVar <= source.TrackCounter.TotalSizeCounterList.Count - 1; intVar++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intVar], ref refNull6));
                    }


            }

            // The edit flag is mapped through the Common.CCommon helper rather than copied
            // straight across.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

        retInfo = dest;

        return retInfo;


    }

    public static DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting dest)
    {
        // A null dest is replaced with a new setting, which is also written back through the ref.
        // ConvertItem always passes null.
        if (dest == null)
        {
            dest = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting();
        }

            dest.TrackID = source.TrackID;
            dest.TrackType = source.TrackType;
            dest.TrackName = source.TrackName;
            dest.TrackInfo = source.TrackInfo;
            dest.EnableTrackPassword = source.EnableTrackPassword;
            dest.TrackPassword = source.TrackPassword;

                // BwPrint.IsPrint, ColorPrint.IsPrint and ColorSend.IsSend are copied here, but
                // the "2" strings below overwrite them.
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


                // Print permission follows the strongest value among Copy2, PrintSend2 and Print2.
                // Any "All" enables both colour and black-and-white; otherwise any "BlackOnly"
                // enables black-and-white only; otherwise both are off. For example, Copy2 =
                // "BlackOnly" with Print2 = "All" gives both True. The match is case-sensitive,
                // and a null field simply does not match.
                if (("All".Equals(source.FunctionLimit.EnableCopy2) || "All".Equals(source.FunctionLimit.EnablePrintSend2) || "All".Equals(source.FunctionLimit.EnablePrint2)))
                {
                    dest.ColorPrint.IsPrint = true;
                    dest.BwPrint.IsPrint = true;

                }
                else if (("BlackOnly".Equals(source.FunctionLimit.EnableCopy2) || "BlackOnly".Equals(source.FunctionLimit.EnablePrintSend2) || "BlackOnly".Equals(source.FunctionLimit.EnablePrint2)))
                {
                    dest.ColorPrint.IsPrint = false;
                    dest.BwPrint.IsPrint = true;

                }
                else
                {

                    dest.ColorPrint.IsPrint = false;
                    dest.BwPrint.IsPrint = false;

                }

                // Colour send is enabled only when FaxSend2 or Scan2 is "All". Unlike the print
                // flags above, "BlackOnly" counts as off here.
                if (("All".Equals(source.FunctionLimit.EnableFaxSend2) || "All".Equals(source.FunctionLimit.EnableScan2)))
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
    /// ConvertItem passes a null ref every time, so each call creates a new counter carrying the
    /// source type and count. A null source fails on its first read.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter dest)
    {

        if (dest == null)
        {
            dest = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter();
        }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

        return dest;
    }

    /// <summary>
    /// Follows the same pattern as ConvertTypeCounter, copying the size code and count instead.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter dest)
    {
        if (dest == null)
        {
            dest = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter();
        }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        return dest;
    }

#endregion

}
}
