/*
 * Converts track records from the DataObjectV79 model to the DataObjectV40 model. The result is
 * either a new collection or changes to selected entries of an existing one. CreateCollection
 * converts every item into a new object. MoveCollection picks target slots by edit flag and
 * overwrites them in order with matching source items. Both rely on ConvertItem, which rebuilds
 * the track setting through ConvertTrackSetting and, when present, the track counters through
 * ConvertTypeCounter and ConvertSizeCounter. ConvertTrackSetting derives the print and send
 * permissions from the source's string function limits rather than copying the booleans.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV40.UserAuth
{
public class CTrack
{

    public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfoCollection sourceList)
    {

        // One entry per source item, in source order. A null item becomes a null entry, since
        // ConvertItem returns null for it.
        DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection();

        foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo item in sourceList)
        {
            destList.Add(ConvertItem(item, null));
        }

        return destList;

    }

    public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
    {

        // idx records writable positions in destList and index counts them. cc counts the slots
        // filled and is the return value.
        int[] idx = default(int[]);
        int i = default(int);
        int index = 0;
        int cc = 0;

        // Nothing is written and 0 is returned when intStartIndex is past the last index.
        if (intStartIndex <= (destList.Count - 1))
        {
            // dest refers to the same collection object as destList, so writes through it land in
            // the caller's list.
            DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection dest = destList;
                // Only entries at or after intStartIndex flagged Deleted or Modified become slots.
                // Example: flags Modified, Appended, Deleted, Modified with intStartIndex 1 give
                // idx {2, 3} and index = 2.
                for (i = intStartIndex; i <= (dest.Count - 1); i++)
                {
                    switch (dest[i].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted:
                        case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // Grows idx by one per match and creates it on the first, so it always
                            // holds exactly index positions.
                            System.Array.Resize(ref idx, index + 1);
                            idx[index] = i;
                            index = index + 1;
                        break;
                    }
                }
                if (index > 0)
                {
                    // Source items flagged INVALID, ADD or REFERENCE fill the recorded slots one
                    // by one, in source order. Such items beyond the recorded slots are not
                    // written.
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo item in sourceList)
                    {
                        // Continuing the example, a source sequence Registered, Modified,
                        // Appended, Registered writes the first item to dest[2] and the third to
                        // dest[3]. It skips the Modified item and the last Registered item, and
                        // returns 2.
                        switch (item.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                                // This break leaves only the switch, so the loop keeps running but
                                // writes nothing once every slot is used.
                                if (cc >= index) break;
                                // The slot's existing object is updated in place, so the return
                                // value is not needed.
                                ConvertItem(item, dest[idx[cc]]);
                                cc = cc + 1;
                            break;
                        }
                    }
                }
        }

        return cc;

    }

    public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo dest)
    {

        // A null source returns null and leaves dest untouched.
        if (source == null) { return null; }

        if (dest == null)
        {
            dest = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo();
        }

            // The null ref makes ConvertTrackSetting build a new setting, so any setting already
            // on dest is replaced, not merged.
            DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1);

            // Without a source counter, dest.TrackCounter keeps its previous value. With one, it
            // is replaced by a new object whose five lists are rebuilt from empty in source order.
            if ((source.TrackCounter != null))
            {
                dest.TrackCounter = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackCounter();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                    int i = 0;
                    dest.TrackCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= (source.TrackCounter.TotalCounterList.Count - 1); i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                    }

                    dest.TrackCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= (source.TrackCounter.CopyCounterList.Count - 1); i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                    }

                    dest.TrackCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= (source.TrackCounter.PrintCounterList.Count - 1); i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                    }

                    dest.TrackCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= (source.TrackCounter.ScanFaxCounterList.Count - 1); i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                    }

                    dest.TrackCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (i = 0; i <= (source.TrackCounter.TotalSizeCounterList.Count - 1); i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                    }
            }

            // The flag is mapped through the V79toV40 CCommon.GetEditFlag because the two enums
            // are separate types.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV40.Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

        return dest;

    }

    public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting dest)
    {

        // ConvertItem passes a null ref, so a new setting is created and handed back through both
        // dest and the return value.
        if (dest == null)
        {
            dest = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting();
        }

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

            // The print flags copied above are overwritten here from the string function limits,
            // checked in order. If copy, print-send or print is "All", colour and black-and-white
            // are both allowed. Otherwise, if any is "BlackOnly", only black-and-white is allowed;
            // otherwise both are disabled. For example, EnableCopy2 = "BlackOnly" with
            // EnablePrint2 = "All" gives both true, because "All" is tested first. Calling Equals
            // on the literal lets a null field count as no match instead of throwing.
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

            // Colour sending, copied above, is likewise replaced. It is allowed only when fax-send
            // or scan is "All"; "BlackOnly" or any other value, including null, disables it.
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

    public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter dest)
    {

        // Only CounterType and Count are copied. A null ref yields a new object that is returned
        // both through dest and as the result.
        if (dest == null)
        {
            dest = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter();
        }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

        return dest;

    }

    public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter dest)
    {

        // Same pattern as ConvertTypeCounter, copying SizeCode and Count.
        if (dest == null)
        {
            dest = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter();
        }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        return dest;

    }

}
}
