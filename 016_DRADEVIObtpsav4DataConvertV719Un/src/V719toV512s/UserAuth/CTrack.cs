// Written from the V79toV512s copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV512s.UserAuth
{
    using static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine;
    using DRADEVIO.bt.psa.v4.DataObjectV512s;
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV512s.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter;
    using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;
    using V512s = DRADEVIO.bt.psa.v4.DataObjectV512s;

    /// <summary>
    /// Copies account-tracking records from the V719 objects into V512s objects. Every method either
    /// builds a new target or updates the one it is given.
    /// </summary>
    public class CTrack
    {
        //-------------------------------------------------------------------------------
        //   Method :Function CreateCollection(ByVal sourceList As V719.Device.UserAuth.CTrackInfoCollection) As V512s.Device.UserAuth.CTrackInfoCollection
        //   Input  :sourceList  :CTrackInfoCollection(V719)
        //   Output :CTrackInfoCollection(V512s)
        //   Purpose:Create new collection
        //-------------------------------------------------------------------------------
        public static V512s.Device.UserAuth.CTrackInfoCollection CreateCollection(V719.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // Builds a new V512s collection with one entry per source item, in source order. Each
            // item is converted with a null target, so ConvertItem allocates a new CTrackInfo for
            // it. A null element in sourceList becomes a null entry here, because ConvertItem
            // returns null for it. A null sourceList makes the foreach throw.
            V512s.Device.UserAuth.CTrackInfoCollection ret = new V512s.Device.UserAuth.CTrackInfoCollection();

            foreach (V719.Device.UserAuth.CTrackInfo src in sourceList)
            {
                ret.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo)src, null));
            }

            return ret;
        }

        //-------------------------------------------------------------------------------
        //   MoveCollection()
        //   Input  :sourceList     :CTrackInfoCollection(V719)
        //           destList       :CTrackInfoCollection(V512s)
        //           intStartIndex  :Start Index destList
        //   Output :(int) Count of new object added.
        //   Purpose:Set param from Source to Destination (The high-speed processing version)
        //           Assumption that source data order is ascending order.
        //           If you do not meet these assumptions, you set the parameter for each item.
        //-------------------------------------------------------------------------------
        public static int MoveCollection(V719.Device.UserAuth.CTrackInfoCollection sourceList, ref V512s.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {


            // arrDestIndex holds the destination indexes that may receive data and ni counts them.
            // cnt counts the source items written and is the return value, so it never exceeds ni.
            int[] arrDestIndex = null;
            int ni = 0;
            int cnt = 0;

            V512s.Device.UserAuth.CTrackInfoCollection dest = default(V512s.Device.UserAuth.CTrackInfoCollection);
            // dest is only a local alias of destList. The ref parameter is never reassigned, so
            // the caller's collection object is updated in place, not replaced.
            dest = destList;
            // Destination slots are only searched when intStartIndex is not past the last
            // index. Otherwise nothing is written and 0 is returned.
            if (intStartIndex <= dest.Count - 1)
            {
                for (int i = intStartIndex; i <= dest.Count - 1; i++)
                {
                    // Only slots flagged Appended or Modified are collected, in ascending index
                    // order from intStartIndex. Example: with Count 5 and start 1, indexes 1 to 4
                    // flagged Appended, another flag, Modified and another flag give arrDestIndex
                    // {1, 3} and ni 2.
                    switch (dest[i].EditFlag)
                    {
                        case V512s.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case V512s.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // arrDestIndex starts null, so Array.Resize allocates it on the first
                            // match. Each later match grows it by one element, which keeps its
                            // length equal to ni.
                            System.Array.Resize(ref arrDestIndex, ni + 1);
                            arrDestIndex[ni] = i;
                            ni += 1;
                        break;
                    }
                }
                // If there is no new data, get out
                if (ni > 0)
                {
                    foreach (V719.Device.UserAuth.CTrackInfo src in sourceList)
                    {
                        // Source items flagged Registered, Modified or Deleted are paired with the
                        // collected slots by position. The first such item goes to
                        // arrDestIndex[0], the next to arrDestIndex[1], and so on. Items with any
                        // other flag are skipped and use no slot.
                        switch (src.EditFlag)
                        {
                            case EEditFlag.Registered:
                            case EEditFlag.Modified:
                            case EEditFlag.Deleted:
                                //---------------------------
                                //New out Set
                                //----------------------------
                                if (cnt >= ni) break;
                                // The break above leaves only the switch, so once all ni slots are
                                // filled the loop keeps running but writes nothing. Continuing the
                                // example, source flags Modified, Appended, Deleted, Registered
                                // send the first item to dest[1] and the third to dest[3]. The
                                // second is skipped, the fourth is dropped, and 2 is returned.
                                // ConvertItem updates the slot in place, so its return value is
                                // not needed.
                                ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo)src, dest[arrDestIndex[cnt]]);
                                cnt += 1;
                            break;
                        }
                    }
                }
            }
            // Clearing the local alias does not affect destList.
            dest = null;
            return cnt;
        }

        //-------------------------------------------------------------------------------
        //   ConvertItem()
        //   Input  :source    :TrackInfo(V719)
        //           dest      :TrackInfo(V512s)
        //   Output :TrackInfo(V512s)
        //   Purpose:move CTrackInfo
        //-------------------------------------------------------------------------------
        public static V512s.Device.UserAuth.CTrackInfo ConvertItem(V719.Device.UserAuth.CTrackInfo source, V512s.Device.UserAuth.CTrackInfo dest)
        {
            // A null source yields null and leaves any given dest untouched. Otherwise the result
            // is dest itself when one is passed, or a new CTrackInfo.
            if (source == null) { return null; }
            if (dest == null) { dest = new V512s.Device.UserAuth.CTrackInfo(); }

            // d and dest are the same object, so every write through d below lands in the returned
            // target.
            V512s.Device.UserAuth.CTrackInfo d = dest;
                DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                // A null target is passed, so TrackSetting is always replaced by a new object
                // built by ConvertTrackSetting. The TrackSetting already on an existing dest is
                // not reused.
                d.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1);

                // The double negation reads as source.TrackCounter != null. Without a source
                // TrackCounter, dest keeps whatever TrackCounter it already had. With one, a new
                // counter replaces dest's counter.
                if (source.TrackCounter == null == false)
                {
                    d.TrackCounter = new V512s.Device.UserAuth.Parameter.CTrackCounter();
                        d.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        d.TrackCounter.TrackType = source.TrackCounter.TrackType;

                        int ni = 0;

                        // Each of the five counter lists is rebuilt from scratch, one converted
                        // element per source element in the same order, so no old counter entries
                        // survive. An empty source list gives an empty list. Each source list is
                        // read through Count directly, so it must be non-null.
                        d.TrackCounter.TotalCounterList = new V512s.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (ni = 0; ni <= source.TrackCounter.TotalCounterList.Count - 1; ni++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            d.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[ni], ref refNull2));
                        }

                        d.TrackCounter.CopyCounterList = new V512s.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (ni = 0; ni <= source.TrackCounter.CopyCounterList.Count - 1; ni++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            d.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[ni], ref refNull3));
                        }

                        d.TrackCounter.PrintCounterList = new V512s.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (ni = 0; ni <= source.TrackCounter.PrintCounterList.Count - 1; ni++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            d.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[ni], ref refNull4));
                        }

                        d.TrackCounter.ScanFaxCounterList = new V512s.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (ni = 0; ni <= source.TrackCounter.ScanFaxCounterList.Count - 1; ni++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            d.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[ni], ref refNull5));
                        }

                        d.TrackCounter.TotalSizeCounterList = new V512s.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (ni = 0; ni <= source.TrackCounter.TotalSizeCounterList.Count - 1; ni++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            d.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[ni], ref refNull6));
                        }

                }

                // The edit flag is translated from the V719 to the V512s enum type by
                // CCommon.GetEditFlag. The counter-clear flag is copied unchanged, whether or not
                // the source has a counter.
                d.EditFlag = CCommon.GetEditFlag(source.EditFlag);
                d.IsExecuteCounterClear = source.IsExecuteCounterClear;


            return dest;
        }

        //-------------------------------------------------------------------------------
        //   ConvertTrackSetting()
        //   Input  :source    :TrackSetting(V719)
        //           dest      :TrackSetting(V512s)
        //   Output :TrackSetting(V512s)
        //   Purpose:move CTrackSetting
        //-------------------------------------------------------------------------------
        public static V512s.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(V719.Device.UserAuth.Parameter.CTrackSetting source, ref V512s.Device.UserAuth.Parameter.CTrackSetting dest)
        {

            // When the ref target is null, a new object is allocated and written back to the
            // caller's variable. The only caller in this class passes a null local, so each
            // conversion produces a fresh setting. source is read without null checks, so it and
            // its nested TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and
            // FunctionLimit objects must be present.
            if (dest == null) { dest = new V512s.Device.UserAuth.Parameter.CTrackSetting(); }

            V512s.Device.UserAuth.Parameter.CTrackSetting d = dest;
                d.TrackID = source.TrackID;
                d.TrackType = source.TrackType;
                d.TrackName = source.TrackName;
                d.TrackInfo = source.TrackInfo;
                d.EnableTrackPassword = source.EnableTrackPassword;
                d.TrackPassword = source.TrackPassword;

                    d.TotalPrint.Limit = source.TotalPrint.Limit;
                    d.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                // Bw Limit
                    d.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    // The IsPrint values copied here and for ColorPrint are overwritten further
                    // down by the FunctionLimit mapping. The same happens to ColorSend.IsSend.
                    d.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    d.BwPrint.Limit = source.BwPrint.Limit;

                // Color Limit
                    d.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    d.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    d.ColorPrint.Limit = source.ColorPrint.Limit;

                // ColorSend Limit
                d.ColorSend.IsSend = source.ColorSend.IsSend;

                // Box Limit
                    d.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    d.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    d.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    d.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

                V719.Device.UserAuth.Parameter.CFunctionLimit sourceFunctionLimit = default(V719.Device.UserAuth.Parameter.CFunctionLimit);
                sourceFunctionLimit = source.FunctionLimit;
                // The three print-related strings decide both IsPrint flags, and "All" takes
                // priority over "BlackOnly". If any of EnableCopy2, EnablePrintSend2 or
                // EnablePrint2 is "All", both flags become true. Example: Copy "BlackOnly" with
                // Print "All" gives true and true. Copy "BlackOnly" with neither other string
                // "All" gives colour false and black-and-white true. Calling Equals on the literal
                // makes a null value compare as false instead of throwing.
                if ("All".Equals(sourceFunctionLimit.EnableCopy2) ||  "All".Equals(sourceFunctionLimit.EnablePrintSend2) ||  "All".Equals(sourceFunctionLimit.EnablePrint2))
                {
                    dest.ColorPrint.IsPrint = true;
                    dest.BwPrint.IsPrint = true;
                }
                else if ("BlackOnly".Equals(sourceFunctionLimit.EnableCopy2) ||  "BlackOnly".Equals(sourceFunctionLimit.EnablePrintSend2) ||  "BlackOnly".Equals(sourceFunctionLimit.EnablePrint2))
                {
                    dest.ColorPrint.IsPrint = false;
                    dest.BwPrint.IsPrint = true;
                }
                else
                {
                    // Any other combination, including all three strings null, turns both print
                    // flags off.
                    dest.ColorPrint.IsPrint = false;
                    dest.BwPrint.IsPrint = false;
                }

                // Colour sending is allowed only when fax send or scan is exactly "All".
                // "BlackOnly" or any other value turns it off.
                if ("All".Equals(sourceFunctionLimit.EnableFaxSend2) ||  "All".Equals(sourceFunctionLimit.EnableScan2))
                {
                    dest.ColorSend.IsSend = true;
                }
                else
                {
                    dest.ColorSend.IsSend = false;
                }
                // Nulling the local reference does not change source.FunctionLimit.
                sourceFunctionLimit = null;

            return dest;
        }

        //-------------------------------------------------------------------------------
        //   ConvertTypeCounter()
        //   Input  :source    :Source Object
        //           dest      :TypeCounter
        //   Output :Nothing   :Set the new object at destination Object
        //                     :not Nothing :Update the destination object.
        //   Purpose:move(Set) Object
        //-------------------------------------------------------------------------------
        public static V512s.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V719.Device.UserAuth.Parameter.CTypeCounter source, ref V512s.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // When the ref variable is null, a new target is allocated and written back through
            // it; a non-null target is updated in place. The same object is also returned, and
            // that return value is what the counter-list loops in ConvertItem add to their lists.
            if (dest == null) { dest = new V512s.Device.UserAuth.Parameter.CTypeCounter(); }

            V512s.Device.UserAuth.Parameter.CTypeCounter d = dest;
                d.CounterType = source.CounterType;
                d.Count = source.Count;

            return dest;
        }

        //-------------------------------------------------------------------------------
        //   ConvertSizeCounter()
        //   Input  :source    :SizeCounter
        //           dest      :SizeCounter
        //   Output :Nothing   :Set the new object at destination Object
        //                     :not Nothing :Update the destination object.
        //   Purpose:move(Set) Object
        //-------------------------------------------------------------------------------
        public static V512s.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V719.Device.UserAuth.Parameter.CSizeCounter source, ref V512s.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            // Follows the same allocate-or-update pattern as ConvertTypeCounter. Size code and
            // count are copied one to one into the given or new CSizeCounter.
            if (dest == null) { dest = new V512s.Device.UserAuth.Parameter.CSizeCounter(); }

            V512s.Device.UserAuth.Parameter.CSizeCounter d = dest;
                d.SizeCode = source.SizeCode;
                d.Count = source.Count;

            return dest;
        }


    }

}
