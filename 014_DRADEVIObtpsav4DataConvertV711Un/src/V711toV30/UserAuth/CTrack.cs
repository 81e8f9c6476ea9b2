


/*
 * Converts V711 track data into the V30 object model, either as a new list or by overwriting
 * existing V30 entries. CreateCollection and MoveCollection both pass each entry through
 * ConvertItem. ConvertItem builds the track setting with ConvertTrackSetting, rebuilds the counter
 * lists with ConvertTypeCounter and ConvertSizeCounter, and then maps the edit flag. Each Convert
 * helper creates its destination when it is null and otherwise writes into the object it is given.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV30.UserAuth
{
    using System;
    using static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine;
    using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
    using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;
    using SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine;
    using SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
    using SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;


    public class CTrack
    {
#region track collection
        /// <summary>
        /// Converts every source entry, in order, into a new V30 entry with no edit-flag filtering,
        /// so the result has one entry per source entry. A null source entry becomes a null result
        /// entry, because ConvertItem returns null for it.
        /// </summary>
        public static CTrackInfoCollection CreateCollection(SrcUserAuth.CTrackInfoCollection sourceList)
        {
            CTrackInfoCollection destList = new CTrackInfoCollection();
            foreach (SrcUserAuth.CTrackInfo info in sourceList)
            {
                destList.Add(ConvertItem(info, null));
            }
            return destList;
        }

        /// <summary>
        /// Overwrites destination entries flagged Modified or Deleted, from intStartIndex onward,
        /// with converted source entries, and returns how many were written. destList is never
        /// reassigned; its existing entries are changed in place.
        /// </summary>
        public static int MoveCollection(SrcUserAuth.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex)
        {
            int i = default(int);
            int intAddCount = default(int);
            int intSourceIndex = default(int);
            int[] ArrayDiff = null;
            intAddCount = 0;
            intSourceIndex = 0;

                // Nothing is moved when intStartIndex is past the last entry; 0 is returned.
                if (intStartIndex > (destList.Count - 1))
                {
                    return 0;
                }

                // First pass: collect, in ascending order, the indexes of destination entries
                // flagged Modified or Deleted. For example, with flags Registered, Modified,
                // Registered, Deleted and intStartIndex 0, ArrayDiff ends as [1, 3] and
                // intAddCount as 2.
                for (i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case EEditFlag.Modified:
                        case EEditFlag.Deleted:
                            // ArrayDiff grows by one element per hit and stays null when nothing
                            // qualifies; the intAddCount check below keeps it from being read in
                            // that case.
                            System.Array.Resize(ref ArrayDiff, intAddCount + 1);
                            ArrayDiff[intAddCount] = i;
                            intAddCount = intAddCount + 1;
                            break;
                        default:
                        break;
                    }
                }
                if (intAddCount > 0)
                {

                    // Second pass: each source entry flagged Appended, Modified or Deleted takes
                    // the next recorded slot, and entries with other flags take none. Once every
                    // slot is used, later entries are passed over. With slots [1, 3] and three
                    // qualifying entries, only the first two are written and 2 is returned.
                    foreach (SrcUserAuth.CTrackInfo info in sourceList)
                    {
                        switch (info.EditFlag)
                        {
                            case SrcCommon.EEditFlag.Appended:
                            case SrcCommon.EEditFlag.Modified:
                            case SrcCommon.EEditFlag.Deleted:
                                if (intSourceIndex >= intAddCount) break;
                                // The existing destination object is handed to ConvertItem, which
                                // overwrites its fields, so the slot keeps the same object
                                // reference.
                                ConvertItem(info, destList[ArrayDiff[intSourceIndex]]);
                                intSourceIndex = intSourceIndex + 1;
                                break;
                            default:
                            break;
                        }
                    }
                }
            return intSourceIndex;

        }
#endregion

        /// <summary>
        /// Returns null for a null source. Otherwise dest, or a new object when dest is null,
        /// receives a new TrackSetting, new counter lists when the source has a TrackCounter, the
        /// mapped edit flag and the counter-clear flag.
        /// </summary>
        public static CTrackInfo ConvertItem(SrcUserAuth.CTrackInfo source, CTrackInfo dest)
        {
            if (source == null)
            {
                return null;
            }
            if (dest == null)
            {
                dest = new CTrackInfo();
            }
                int i = default(int);
                DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                // refNull1 is null, so ConvertTrackSetting always builds a new setting object; a
                // TrackSetting already on dest is replaced, not updated.
                dest.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, ref refNull1);
                // When source.TrackCounter is null, dest.TrackCounter is not written, so an
                // existing destination keeps its earlier counters.
                if (source.TrackCounter != null)
                {
                    dest.TrackCounter = new CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                        i = 0;
                        // Each of the five lists is rebuilt from scratch and filled in source
                        // order, so each destination list matches its source list in length. None
                        // of the source lists may be null.
                        dest.TrackCounter.TotalCounterList = new CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                        }
                        dest.TrackCounter.CopyCounterList = new CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                        }
                        dest.TrackCounter.PrintCounterList = new CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                        }
                        dest.TrackCounter.ScanFaxCounterList = new CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                        }
                        dest.TrackCounter.TotalSizeCounterList = new CSizeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                        }
                }
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// Copies the V711 setting field by field into dest, creating dest when it is null, and
        /// also returns it. The IsPrint and IsSend values copied here are then replaced by values
        /// worked out from the FunctionLimit strings.
        /// </summary>
        public static CTrackSetting ConvertTrackSetting(SrcParameter.CTrackSetting source, ref CTrackSetting dest)
        {
            if (dest == null)
            {
                dest = new CTrackSetting();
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
                    // "All" in any of the three strings enables both color and black-and-white
                    // printing. Failing that, "BlackOnly" in any of them enables black-and-white
                    // only; otherwise both are off. Because "All" is tested first, EnableCopy2
                    // "BlackOnly" with EnablePrint2 "All" enables both. Calling Equals on the
                    // literal makes a null string count as no match.
                    if ("All".Equals(source.FunctionLimit.EnableCopy2) ||  "All".Equals(source.FunctionLimit.EnablePrintSend2) ||  "All".Equals(source.FunctionLimit.EnablePrint2))
                    {
                        dest.ColorPrint.IsPrint = true;
                        dest.BwPrint.IsPrint = true;
                    }
                    else if ("BlackOnly".Equals(source.FunctionLimit.EnableCopy2) ||  "BlackOnly".Equals(source.FunctionLimit.EnablePrintSend2) ||  "BlackOnly".Equals(source.FunctionLimit.EnablePrint2))
                    {

                        dest.ColorPrint.IsPrint = false;
                        dest.BwPrint.IsPrint = true;
                    }
                    else
                    {
                        dest.ColorPrint.IsPrint = false;
                        dest.BwPrint.IsPrint = false;
                    }

                    // Color send is on only when EnableFaxSend2 or EnableScan2 is exactly "All";
                    // any other text, "BlackOnly" included, turns it off.
                    if ("All".Equals(source.FunctionLimit.EnableFaxSend2) ||  "All".Equals(source.FunctionLimit.EnableScan2))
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
        /// Copies the counter type and count into dest, creating dest when it is null. ConvertItem
        /// passes a null dest, so each call yields a new object.
        /// </summary>
        public static CTypeCounter ConvertTypeCounter(SrcParameter.CTypeCounter source, ref CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new CTypeCounter();
            }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// Same pattern as ConvertTypeCounter, applied to a size code and its count.
        /// </summary>
        public static CSizeCounter ConvertSizeCounter(SrcParameter.CSizeCounter source, ref CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new CSizeCounter();
            }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }
    }
}
