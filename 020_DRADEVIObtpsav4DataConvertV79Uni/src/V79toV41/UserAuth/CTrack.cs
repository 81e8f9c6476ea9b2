

/*
 * Converts user-authentication track records from the V79 data model into V41 track records.
 * CreateCollection builds a fresh V41 collection, while MoveCollection writes converted records
 * into existing Appended slots of a V41 collection. Both go through ConvertItem, which fills the
 * track setting with ConvertTrackSetting, rebuilds the counter lists with ConvertTypeCounter and
 * ConvertSizeCounter, and maps the edit flag through CCommon.GetEditFlag. The setting's print and
 * send permissions come from FunctionLimit strings rather than from the copied flags.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV41.UserAuth
{
    using DataObjV4441 = DRADEVIO.bt.psa.v4.DataObjectV41;
    using DataObjV4441Common = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common;
    using DataObjV7941 = DRADEVIO.bt.psa.v4.DataObjectV79;
    using DataObjV7941Common = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

    public class CTrack
    {

#region  CreateCollection 

        /// <summary>
        /// Each source item is converted into a new V41 object in source order. A null item in the
        /// source becomes a null entry in the result, because ConvertItem returns null for it.
        /// </summary>
        public static DataObjV4441.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjV7941.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            DataObjV4441.Device.UserAuth.CTrackInfoCollection destList = new DataObjV4441.Device.UserAuth.CTrackInfoCollection();

            foreach (DataObjV7941.Device.UserAuth.CTrackInfo srcItem in sourceList)
            {
                destList.Add(ConvertItem(srcItem, null));
            }

            return destList;
        }

#endregion

#region  MoveCollection 

        /// <summary>
        /// Returns how many source items were written. A start index past the end of destList, or
        /// no Appended entries from that index on, returns 0 and leaves destList as it is.
        /// </summary>
        public static int MoveCollection(DataObjV7941.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjV4441.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            int[] intWorkTargetIndex = null;
            int intTargetCount = 0;
            int intCurrent = 0;
                // The first pass collects the indices of Appended entries from intStartIndex
                // onward. For example, with flags Registered, Deleted, Appended, Deleted, Appended
                // and start 1, the collected indices are 2 and 4.
                if (intStartIndex <= destList.Count - 1)
                {
                    for (int intIndex = intStartIndex; intIndex <= destList.Count - 1; intIndex++)
                    {
                        switch (destList[intIndex].EditFlag)
                        {
                            case DataObjV4441Common.CEnumDefine.EEditFlag.Appended:
                                // The array grows by one element for each match, so it always
                                // holds exactly intTargetCount indices.
                                System.Array.Resize(ref intWorkTargetIndex, intTargetCount + 1);
                                intWorkTargetIndex[intTargetCount] = intIndex;
                                intTargetCount += 1;
                            break;
                        }
                    }

                    if (intTargetCount > 0)
                    {
                        // Source items are matched to the collected slots in order. Continuing the
                        // example, if three source items are Registered, the first goes to
                        // dest[2], the second to dest[4], and the third is skipped.
                        foreach (DataObjV7941.Device.UserAuth.CTrackInfo srcItem in sourceList)
                        {
                            switch (srcItem.EditFlag)
                            {
                                case DataObjV7941Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjV7941Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjV7941Common.CEnumDefine.EEditFlag.Modified:
                                    // This break leaves only the switch. Once the slots are used
                                    // up, the loop keeps going, but nothing more is written, so
                                    // the result never exceeds intTargetCount.
                                    if (intCurrent >= intTargetCount) break;
                                    // The existing destination object is filled in place. Its
                                    // EditFlag is then replaced by the source's mapped flag, so
                                    // the slot no longer reads Appended.
                                    ConvertItem(srcItem, destList[intWorkTargetIndex[intCurrent]]);
                                    intCurrent += 1;
                                break;
                            }
                        }
                    }
                }

            return intCurrent;
        }

#endregion

#region  ConvertItem 

        /// <summary>
        /// If dest is null, a new object is created and returned. Otherwise the given object is
        /// updated and returned.
        /// </summary>
        public static DataObjV4441.Device.UserAuth.CTrackInfo ConvertItem(DataObjV7941.Device.UserAuth.CTrackInfo source, DataObjV4441.Device.UserAuth.CTrackInfo dest)
        {
            if (source == null) { return null; }

            if (dest == null) { dest = new DataObjV4441.Device.UserAuth.CTrackInfo(); }
                // Because null is passed, ConvertTrackSetting always builds a new setting, and any
                // setting already on dest is replaced.
                DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1);

                // When the source has no counter, dest.TrackCounter is not touched. An existing
                // destination keeps its old counter.
                if (source.TrackCounter != null)
                {
                    dest.TrackCounter = new DataObjV4441.Device.UserAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                        // Each of the five counter lists is rebuilt from scratch, so entries
                        // already on dest are dropped. Each element gets a new object because a
                        // null ref is passed.
                        dest.TrackCounter.TotalCounterList = new DataObjV4441.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (int intIndex = 0; intIndex <= source.TrackCounter.TotalCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[intIndex], ref refNull2));
                        }

                        dest.TrackCounter.CopyCounterList = new DataObjV4441.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (int intIndex = 0; intIndex <= source.TrackCounter.CopyCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[intIndex], ref refNull3));
                        }

                        dest.TrackCounter.PrintCounterList = new DataObjV4441.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (int intIndex = 0; intIndex <= source.TrackCounter.PrintCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[intIndex], ref refNull4));
                        }

                        dest.TrackCounter.ScanFaxCounterList = new DataObjV4441.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (int intIndex = 0; intIndex <= source.TrackCounter.ScanFaxCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intIndex], ref refNull5));
                        }

                        dest.TrackCounter.TotalSizeCounterList = new DataObjV4441.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (int intIndex = 0; intIndex <= source.TrackCounter.TotalSizeCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intIndex], ref refNull6));
                        }
                }


                // Any V79 flag not handled by GetEditFlag becomes Registered.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// If dest is null, a new setting is created, and the ref parameter then points to it for
        /// the caller. The nested limit objects are written through directly, so they must already
        /// exist on dest.
        /// </summary>
        public static DataObjV4441.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjV7941.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjV4441.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            if (dest == null) { dest = new DataObjV4441.Device.UserAuth.Parameter.CTrackSetting(); }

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

                    // These branches replace the IsPrint values copied above. "All" in the copy,
                    // print-send or print limit takes precedence over "BlackOnly". For example,
                    // EnableCopy2 "BlackOnly" with EnablePrint2 "All" gives both colour and
                    // black-and-white printing. The match is case-sensitive, and null never
                    // matches.
                    if ("All".Equals(source.FunctionLimit.EnableCopy2) || "All".Equals(source.FunctionLimit.EnablePrintSend2) || "All".Equals(source.FunctionLimit.EnablePrint2))
                    {
                        dest.ColorPrint.IsPrint = true;
                        dest.BwPrint.IsPrint = true;
                    }
                    else if ("BlackOnly".Equals(source.FunctionLimit.EnableCopy2) || "BlackOnly".Equals(source.FunctionLimit.EnablePrintSend2) || "BlackOnly".Equals(source.FunctionLimit.EnablePrint2))
                    {
                        // "BlackOnly" in any of the three fields, with no "All", allows
                        // black-and-white printing only.
                        dest.ColorPrint.IsPrint = false;
                        dest.BwPrint.IsPrint = true;
                    }
                    else
                    {
                        // Any other value, including null or empty, turns off both colour and
                        // black-and-white printing.
                        dest.ColorPrint.IsPrint = false;
                        dest.BwPrint.IsPrint = false;
                    }

                    // This replaces the copied IsSend value. Colour sending is allowed only when
                    // fax sending or scanning is "All", and "BlackOnly" there counts as not
                    // allowed.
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

        /// <summary>
        /// Copies the counter type and count into dest, which is created first if null.
        /// </summary>
        public static DataObjV4441.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjV7941.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjV4441.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null) { dest = new DataObjV4441.Device.UserAuth.Parameter.CTypeCounter(); }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// Copies the size code and count into dest, which is created first if null.
        /// </summary>
        public static DataObjV4441.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjV7941.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjV4441.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null) { dest = new DataObjV4441.Device.UserAuth.Parameter.CSizeCounter(); }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }

#endregion

    }
}
