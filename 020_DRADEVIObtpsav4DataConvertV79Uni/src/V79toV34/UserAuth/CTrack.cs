/*
 * Converts V79 track information records into V34 records in one of two ways: CreateCollection
 * builds a fresh collection, and MoveCollection writes into reusable slots of an existing V34
 * collection. Both paths hand each record to ConvertItem. ConvertItem rebuilds the track setting
 * through ConvertTrackSetting and every counter list through ConvertTypeCounter and
 * ConvertSizeCounter, then maps the edit flag through CCommon.GetEditFlag. All methods are static
 * and share no state. MoveCollection relies on the destination's edit flags to decide which
 * entries may be overwritten.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV34.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV79;
    using DRADEVIO.bt.psa.v4.DataObjectV34;
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV34.Common;

    public class CTrack
    {
        /// <summary>
        /// Converts every source item whatever its EditFlag and keeps source order. A Nothing item
        /// adds Nothing, because ConvertItem returns Nothing for it. An empty source gives an empty
        /// list.
        /// </summary>
        public static DataObjectV34.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV79.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // A new collection is made on each call, so the result never shares its list with an
            // earlier one. sourceList itself must not be null, since the foreach reads it
            // directly.
            DataObjectV34.Device.UserAuth.CTrackInfoCollection returnValue = new DataObjectV34.Device.UserAuth.CTrackInfoCollection();

            foreach (DataObjectV79.Device.UserAuth.CTrackInfo trackInfo in sourceList)
            {
                // Passing null as dest makes ConvertItem build a separate V34 object for each item
                // rather than reuse one.
                returnValue.Add(ConvertItem(trackInfo, null));
            }
            return returnValue;
        }

        /// <summary>
        /// Reuses slots in destList, from intStartIndex on, that are flagged Modify or Delete.
        /// Source items are written into them in order. Returns how many slots were filled, or 0
        /// when nothing was done.
        /// </summary>
        public static int MoveCollection(DataObjectV79.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV34.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // setIndex starts null. Array.Resize on a null array creates a new one of the
            // requested length, so the first match yields a one-element array.
            int[] setIndex = null;
            int count = 0;
            int sum = 0;
            // A start index past the last entry, or an empty destList, skips all work and returns
            // 0.
            if (intStartIndex <= destList.Count - 1)
            {
                // TrackCounterについて、変更、削除のもの数を調べる。
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            // Slot indexes are collected in ascending order, so source items fill
                            // the earliest reusable slots first.
                            System.Array.Resize(ref setIndex, count + 1);
                            setIndex[count] = i;
                            count += 1;
                        break;
                    }
                }
                // 変更、削除のものがあればそれを結合
                if (count > 0)
                {
                    // Worked example: destList flags Registered, Modified, Deleted, Modified with
                    // intStartIndex 1 give setIndex 1, 2, 3 and count 3. Source items Appended A,
                    // Deleted B and Modified C then fill slot 1 with A, skip B and fill slot 2
                    // with C, returning 2. Slot 3 is left as it was.
                    foreach (DataObjectV79.Device.UserAuth.CTrackInfo trackInfo in sourceList)
                    {
                        // Source items flagged Delete are skipped, so they use up no slot.
                        switch (trackInfo.EditFlag)
                        {
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // The existing slot object is overwritten in place, so destList
                                // keeps its object references.
                                if (sum >= count) break;
                                // The return value is not needed because ConvertItem edits the
                                // slot object itself. It also sets that slot's EditFlag from the
                                // source item, replacing the Modified or Deleted mark.
                                ConvertItem(trackInfo, destList[setIndex[sum]]);
                                // Once sum reaches count, the break before ConvertItem leaves only
                                // the switch, not the foreach, so the remaining source items are
                                // still read but ignored.
                                sum += 1;
                            break;
                        }
                    }
                }
            }
            return sum;
        }

        /// <summary>
        /// When dest is given, its fields are overwritten and the same object is returned. When
        /// dest is Nothing, a new object is built.
        /// </summary>
        public static DataObjectV34.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV79.Device.UserAuth.CTrackInfo source, DataObjectV34.Device.UserAuth.CTrackInfo dest)
        {
            // A null source returns null and leaves a supplied dest unchanged.
            if (source == null) { return null; }
            if (dest == null) { dest = new DataObjectV34.Device.UserAuth.CTrackInfo(); }
                // A new TrackSetting object always replaces whatever dest held.
                DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                // The null local exists only to satisfy the ref parameter. ConvertTrackSetting
                // fills it with the new object, and the local is then discarded.
                // source.TrackSetting must not be null.
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1);
                // If the source has no TrackCounter, a reused dest keeps its previous TrackCounter
                // untouched.
                if (source.TrackCounter != null)
                {
                    // A new counter object replaces any previous one, so the counter lists in a
                    // reused dest are rebuilt rather than merged.
                    dest.TrackCounter = new DataObjectV34.Device.UserAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                        int j = 0;
                        dest.TrackCounter.TotalCounterList = new DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each list is copied element by element in source order; for example,
                        // three total counters give three new V34 counters. Each source list must
                        // not be null, as its Count is read directly.
                        for (j = 0; j <= source.TrackCounter.TotalCounterList.Count - 1; j++)
                        {
                            // The local is declared inside the loop so it is null on each pass. If
                            // one variable were shared across passes, the ref call would refill
                            // the same object every time, and the list would hold repeated
                            // references to it.
                            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[j], ref refNull2));
                        }
                        dest.TrackCounter.CopyCounterList = new DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (j = 0; j <= source.TrackCounter.CopyCounterList.Count - 1; j++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[j], ref refNull3));
                        }
                        dest.TrackCounter.PrintCounterList = new DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (j = 0; j <= source.TrackCounter.PrintCounterList.Count - 1; j++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[j], ref refNull4));
                        }
                        dest.TrackCounter.ScanFaxCounterList = new DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (j = 0; j <= source.TrackCounter.ScanFaxCounterList.Count - 1; j++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[j], ref refNull5));
                        }
                        // Size counters go through ConvertSizeCounter, which copies a size code
                        // instead of a counter type.
                        dest.TrackCounter.TotalSizeCounterList = new DataObjectV34.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (j = 0; j <= source.TrackCounter.TotalSizeCounterList.Count - 1; j++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[j], ref refNull6));
                        }
                }
                // The edit flag is mapped by number, so a V79 flag outside 0 to 6 becomes 0 in
                // V34.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// source must not be Nothing, since it is dereferenced without a check. Because dest is
        /// ByRef, a caller passing a Nothing variable gets the new object back in it.
        /// </summary>
        public static DataObjectV34.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV79.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV34.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            if (dest == null) { dest = new DataObjectV34.Device.UserAuth.Parameter.CTrackSetting(); }
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    // IsPrint is overwritten below from FunctionLimit, so the value copied here
                    // never survives.
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;
                // IsSend is likewise overwritten below from FunctionLimit.
                dest.ColorSend.IsSend = source.ColorSend.IsSend;
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
                //カラープリント許可
                DataObjectV79.Device.UserAuth.Parameter.CFunctionLimit sourceFunctionLimit = source.FunctionLimit;
                //コピー、プリントsend、プリント
                if ("All".Equals(sourceFunctionLimit.EnableCopy2)  == true || "All".Equals(sourceFunctionLimit.EnablePrintSend2)  == true || "All".Equals(sourceFunctionLimit.EnablePrint2)  == true)
                {
                    // Any "All" among copy, print send and print allows both colour and
                    // black-and-white printing. For example, copy "Off", print send "BlackOnly"
                    // and print "All" give both True. A null setting never matches, since
                    // "All".Equals(null) is false.
                    dest.ColorPrint.IsPrint = true;
                    dest.BwPrint.IsPrint = true;
                }
                else if ("BlackOnly".Equals(sourceFunctionLimit.EnableCopy2)  == true || "BlackOnly".Equals(sourceFunctionLimit.EnablePrintSend2)  == true || "BlackOnly".Equals(sourceFunctionLimit.EnablePrint2)  == true)
                {
                    // Reached only when there is no "All" but at least one "BlackOnly", so colour
                    // printing is denied while black-and-white stays allowed.
                    dest.ColorPrint.IsPrint = false;
                    dest.BwPrint.IsPrint = true;
                }
                else
                {
                    // Every other mix, such as all three "Off" or all null, denies both kinds of
                    // printing.
                    dest.ColorPrint.IsPrint = false;
                    dest.BwPrint.IsPrint = false;
                }
                //カラーＦＡＸ/Mail送信許可
                if ("All".Equals(sourceFunctionLimit.EnableFaxSend2) == true  || "All".Equals(sourceFunctionLimit.EnableScan2) == true)
                {
                    // Colour send needs "All" on fax send or scan. Unlike the public user block of
                    // CAuthSetting, "BlackOnly" does not count here, so scan "BlackOnly" with fax
                    // "Off" gives IsSend False.
                    dest.ColorSend.IsSend = true;
                }
                else
                {
                    dest.ColorSend.IsSend = false;
                }

            return dest;
        }

        /// <summary>
        /// Copies the counter type and count into dest. dest is created when null, so a caller's
        /// null variable receives the new object. source must not be null.
        /// </summary>
        public static DataObjectV34.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV79.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV34.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null) { dest = new DataObjectV34.Device.UserAuth.Parameter.CTypeCounter(); }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Works like ConvertTypeCounter but copies a size code and count, with the same handling
        /// of a null dest and a non-null source.
        /// </summary>
        public static DataObjectV34.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV79.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV34.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null) { dest = new DataObjectV34.Device.UserAuth.Parameter.CSizeCounter(); }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }
    }
}
