// Written from the V79toV31 copy of this class in DataConvertV79 (020), read as V7.19.
#region  Imports 



#endregion

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV31.UserAuth
{
    using V719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth;
    using V719Common = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
    using V31Common = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common;

    /// <summary>
    /// Converts V719 track records to V31 records, either as a new collection or by writing over
    /// flagged entries of an existing one.
    /// </summary>
    public class CTrack
    {

#region CreateCollection
        /// -----------------------------------------------------------------------------
        /// <summary>
        ///     Convert from source CTrackInfoCollection to dest CTrackInfoCollection </summary>
        /// <param name="sourceList">Source as V719.CTrackInfoCollection</param>
        /// <returns>CTrackInfoCollection</returns>
        /// -----------------------------------------------------------------------------
        public static V31.CTrackInfoCollection CreateCollection(V719.CTrackInfoCollection sourceList)
        {

            // Builds a new list holding one converted entry per source entry, in order. A null
            // entry becomes a null entry because ConvertItem returns null for it.
            V31.CTrackInfoCollection result = new V31.CTrackInfoCollection();
            foreach (V719.CTrackInfo item in sourceList)
            {
                result.Add(ConvertItem(item, null));
            }
            return result;

        }

#endregion

#region MoveCollection

        /// <summary>
        /// Writes converted source tracks into the existing destList entries flagged Modified or
        /// Appended at or after intStartIndex, leaving every other entry unchanged. Returns how
        /// many entries were written.
        /// </summary>
        public static int MoveCollection(V719.CTrackInfoCollection sourceList, ref V31.CTrackInfoCollection destList, int intStartIndex)
        {
            // Variable
            int[] intArrDestUpdateUser = null;
            // intArrDestUpdateUser collects the target positions in ascending order, and
            // intDestUpdateCount is their number. intCount counts writes done and is the return
            // value.
            int intDestUpdateCount = 0;
            int intCount = 0;

            // Find update track.
                // Nothing is written and 0 is returned when intStartIndex is past the last index.
                if (intStartIndex <= (destList.Count - 1))
                {
                    for (int intIndex = intStartIndex; intIndex <= destList.Count - 1; intIndex++)
                    {
                        switch (destList[intIndex].EditFlag)
                        {
                            // Destination entries with any other flag are not targets and are
                            // never overwritten.
                            case V31Common.CEnumDefine.EEditFlag.Modified:
                            case V31Common.CEnumDefine.EEditFlag.Appended:
                                // Array.Resize on a null array creates a new one, so the first hit
                                // makes a one-slot array and each later hit grows it by one.
                                // Example: intStartIndex 0 with Appended at 1 and Modified at 4
                                // gives {1, 4} and a count of 2.
                                System.Array.Resize(ref intArrDestUpdateUser, intDestUpdateCount + 1); // Redim at update
                                intArrDestUpdateUser[intDestUpdateCount] = intIndex; // Get data at update.
                                intDestUpdateCount += 1;
                            break;
                        }
                    }
                    if (intDestUpdateCount > 0)
                    {
                        // Update source to dest.
                        foreach (V719.CTrackInfo src in sourceList)
                        {
                            // Source entries with any flag other than Registered, Modified or
                            // Appended are skipped and do not use up a slot.
                            switch (src.EditFlag)
                            {
                                case V719Common.CEnumDefine.EEditFlag.Registered:
                                case V719Common.CEnumDefine.EEditFlag.Modified:
                                case V719Common.CEnumDefine.EEditFlag.Appended:
                                    // The nth source entry flagged NoChange, Change or Add is
                                    // written into the nth destination entry flagged Change or
                                    // Add, matched by position and not by TrackID. Once every
                                    // collected slot is used, the remaining source entries are
                                    // not written.
                                    if (intCount >= intDestUpdateCount) break;
                                    // ConvertItem updates the slot's object in place. It swaps in
                                    // a new TrackSetting, rebuilds TrackCounter when the source
                                    // has one, and replaces the slot's EditFlag with the mapped
                                    // source flag.
                                    ConvertItem(src, destList[intArrDestUpdateUser[intCount]]);
                                    intCount += 1;
                                break;
                            }
                        }
                    }
                }

            // Ranges from 0 to the number of collected slots. Example: two slots and four
            // qualifying sources give 2. The loop keeps iterating after that, because the break
            // only leaves the switch, but it writes nothing more.
            return intCount;
        }
#endregion

#region ConvertItem
        /// -----------------------------------------------------------------------------
        /// <summary>
        ///     Convert from source CTrackInfo to dest CTrackInfo. </summary>
        /// <param name="source">Source as V719.CTrackInfo</param>
        /// <param name="dest">Dest as V3.1.CTrackInfo</param>
        /// <returns>V31.CTrackInfo</returns>
        /// -----------------------------------------------------------------------------
        public static V31.CTrackInfo ConvertItem(V719.CTrackInfo source, V31.CTrackInfo dest)
        {
            // A null source returns null without touching dest. A null dest is replaced by a new
            // object; otherwise dest is filled in place and returned.
            if (source == null) { return null; }
            if (dest == null) { dest = new V31.CTrackInfo(); }

                // Passing a null ref makes ConvertTrackSetting build a new setting, so any
                // TrackSetting dest already had is replaced rather than merged.
                DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1);
                // With no source counter, dest.TrackCounter is left as it was; otherwise a new
                // counter replaces it.
                if (source.TrackCounter != null)
                {

                    dest.TrackCounter = new V31.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                        int intIndex = 0;
                        ////Total
                        dest.TrackCounter.TotalCounterList = new V31.Parameter.CTypeCounterCollection();
                        // Each list is rebuilt in source order, with one new object per entry
                        // because each pass uses a fresh null ref variable. An empty source list
                        // gives an empty list.
                        for (intIndex = 0; intIndex <= source.TrackCounter.TotalCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[intIndex], ref refNull2));
                        }
                        ////Copy
                        dest.TrackCounter.CopyCounterList = new V31.Parameter.CTypeCounterCollection();
                        for (intIndex = 0; intIndex <= source.TrackCounter.CopyCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[intIndex], ref refNull3));
                        }
                        ////Print
                        dest.TrackCounter.PrintCounterList = new V31.Parameter.CTypeCounterCollection();
                        for (intIndex = 0; intIndex <= source.TrackCounter.PrintCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[intIndex], ref refNull4));
                        }
                        ////Scan&Fax
                        dest.TrackCounter.ScanFaxCounterList = new V31.Parameter.CTypeCounterCollection();
                        for (intIndex = 0; intIndex <= source.TrackCounter.ScanFaxCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intIndex], ref refNull5));
                        }

                        ////Total Size counter
                        dest.TrackCounter.TotalSizeCounterList = new V31.Parameter.CSizeCounterCollection();
                        for (intIndex = 0; intIndex <= source.TrackCounter.TotalSizeCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intIndex], ref refNull6));
                        }

                }

                // GetEditFlag maps the V719 flag to the V31 enum; this runs for every non-null
                // source.
                dest.EditFlag = UnityToUnity.V719toV31.Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }
#endregion

#region Convert track setting
        public static V31.Parameter.CTrackSetting ConvertTrackSetting(V719.Parameter.CTrackSetting source, ref V31.Parameter.CTrackSetting dest)
        {
            // A null dest is replaced through the ref parameter. source must be non-null, since
            // every field is read from it directly.
            if (dest == null) { dest = new V31.Parameter.CTrackSetting(); }

                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;

                ////Total Print funcs
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                ////Black print funcs
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;
                ////Color print funcs
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;
                ////Color send funcs
                    dest.ColorSend.IsSend = source.ColorSend.IsSend;
                ////Box number limit
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

                    // The IsPrint values copied above are overridden here from the three
                    // print-related strings, with "All" taking priority over "BlackOnly". Example:
                    // EnableCopy2 "BlackOnly" and EnablePrint2 "All" give both IsPrint true. Only
                    // "BlackOnly" values give color false and black-and-white true, and no match
                    // in any of the three gives both false. Equals on a string literal returns
                    // false for a null argument, so null fields count as no match.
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

                    // Color sending is allowed only if fax send or scan is "All". "BlackOnly" or
                    // any other value turns it off, overriding the copied ColorSend.IsSend.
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

#endregion

#region Convert Type Counter
        /// <summary>
        /// Copies CounterType and Count. A null dest is created and handed back through the ref
        /// parameter, and the same object is returned.
        /// </summary>
        public static V31.Parameter.CTypeCounter ConvertTypeCounter(V719.Parameter.CTypeCounter source, ref V31.Parameter.CTypeCounter dest)
        {
            if (dest == null) { dest = new V31.Parameter.CTypeCounter(); }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }

#endregion

#region Convert Size Counter
        /// <summary>
        /// Copies SizeCode and Count using the same create-if-null, fill-in-place pattern as
        /// ConvertTypeCounter.
        /// </summary>
        public static V31.Parameter.CSizeCounter ConvertSizeCounter(V719.Parameter.CSizeCounter source, ref V31.Parameter.CSizeCounter dest)
        {
            if (dest == null) { dest = new V31.Parameter.CSizeCounter(); }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }
#endregion

    }

}
