
/*
 * Converts track records from the V711 data objects into the V515s data objects. CreateCollection
 * builds a fresh destination list, while MoveCollection overwrites chosen items of an existing
 * destination list in place. Both go through ConvertItem, which builds the track setting through
 * ConvertTrackSetting and rebuilds each counter list through ConvertTypeCounter and
 * ConvertSizeCounter. Those helpers create a new destination object when their ref argument is
 * null, and every call in this class passes null, so nested objects are always new. Edit flags are
 * mapped through CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV515s.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV515s.Common;

    /// <summary>
    /// All members are static and the class holds no fields, so calls share no state and can come
    /// in any order.
    /// </summary>
    public class CTrack
    {

#region Collection

        /// <summary>
        /// make a CTrackInfoCollection from the CTrackInfoCollection of other version.
        /// </summary>
        /// <remarks></remarks>
        public static DataObjectV515s.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV711.Device.UserAuth.CTrackInfoCollection sourceList)
        {

            DataObjectV515s.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV515s.Device.UserAuth.CTrackInfoCollection();

            // The destination keeps the source order and count, one converted item per source
            // item, because ConvertItem gets null as dest and so creates a new object each time.
            foreach (DataObjectV711.Device.UserAuth.CTrackInfo sourceItem in sourceList)
            {
                // A null entry in sourceList adds a null entry here, since ConvertItem returns
                // null for a null source.
                destList.Add(ConvertItem(sourceItem, null));
            }

            return destList;

        }

        /// <summary>
        /// Move elements of the CTrackInfoCollection from the other version
        /// to the CTrackInfoCollection which is of its own version.
        /// </summary>
        /// <remarks></remarks>
        public static int MoveCollection(DataObjectV711.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV515s.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {

            // Index of the destination collection counter
            int intCopyIndex = 0;
            // Number of added elements
            int intAddNum = 0;
            // Holds the destination indexes of the slots that may be overwritten. It starts as
            // null and grows by one element per match through Array.Resize, so its length always
            // equals intAddNum.
            int[] intIndexDest = null;

            // Nothing is moved, and 0 is returned, when intStartIndex is past the last index of
            // destList.
            if (intStartIndex <= destList.Count - 1)
            {

                // First pass: only items from intStartIndex to the end are scanned, and only those
                // flagged Appended or Registered become target slots. Items before intStartIndex
                // are never touched.
                for (int ii = intStartIndex; ii <= destList.Count - 1; ii++)
                {
                    switch (destList[ii].EditFlag)
                    {
                        case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered:
                            System.Array.Resize(ref intIndexDest, intAddNum + 1);
                            intIndexDest[intAddNum] = ii;
                            intAddNum += 1;
                        break;
                    }
                }

                // Example: start index 2 with destination flags Registered, Deleted, Appended at
                // indexes 2 to 4 gives slots {2, 4}. Source flags Modified, Deleted, Appended then
                // write the first source item into dest[2], skip the second, write the third into
                // dest[4], and the method returns 2.
                if (intAddNum > 0)
                {
                    // Source items flagged Add, None or Update fill the collected slots in order;
                    // other flags are skipped and use up no slot. Such source items beyond the
                    // slots are not written.
                    foreach (DataObjectV711.Device.UserAuth.CTrackInfo sourceItem in sourceList)
                    {
                        switch (sourceItem.EditFlag)
                        {
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // This break leaves only the switch, so the foreach keeps visiting
                                // the remaining source items but writes nothing once every slot is
                                // used.
                                if (intCopyIndex >= intAddNum) break;
                                // Passing the existing item makes ConvertItem overwrite its
                                // fields, so the returned reference is the same object and is not
                                // stored again. destList itself is never reassigned, and its size
                                // and order stay the same.
                                ConvertItem(sourceItem, destList[intIndexDest[intCopyIndex]]);
                                intCopyIndex = intCopyIndex + 1;
                            break;
                        }
                    }
                }

            }

            // The result is the number of destination items overwritten. It is 0 when the start
            // index is past the end, when no slot was found, or when no source item has a matching
            // flag.
            return intCopyIndex;

        }

#endregion

#region Item

        /// <summary>
        /// Update the Properties of the other version
        /// for the Properties of the CTrackInfoCollection which is of its own version.
        /// </summary>
        /// <remarks></remarks>
        public static DataObjectV515s.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV711.Device.UserAuth.CTrackInfo source, DataObjectV515s.Device.UserAuth.CTrackInfo dest)
        {
            // A null source yields null and leaves any given dest untouched.
            if (source == null)
            {
                return null;
            }
            // new_version
            if (dest == null)
            {
                dest = new DataObjectV515s.Device.UserAuth.CTrackInfo();
            }
            //update
                // The setting is always rebuilt from a new object, so an existing
                // dest.TrackSetting is replaced, not updated in place.
                DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                // ConvertTrackSetting reads the members of source.TrackSetting without a null
                // check, so the source setting must be present.
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1);

                // When the source has no counter, dest.TrackCounter is not assigned. An existing
                // item keeps its old counter, and a new item keeps whatever a fresh CTrackInfo
                // starts with.
                if (source.TrackCounter != null)
                {
                    // A new counter object replaces any existing one, so counts from an earlier
                    // conversion are not merged with the new ones.
                    dest.TrackCounter = new DataObjectV515s.Device.UserAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                        int Index = 0;
                        dest.TrackCounter.TotalCounterList = new DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each of the five lists is rebuilt one-to-one in source order, and an
                        // empty source list yields an empty destination list. The source lists
                        // themselves must not be null, because Count is read directly.
                        for (Index = 0; Index <= source.TrackCounter.TotalCounterList.Count - 1; Index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[Index], ref refNull2));
                        }

                        dest.TrackCounter.CopyCounterList = new DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (Index = 0; Index <= source.TrackCounter.CopyCounterList.Count - 1; Index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[Index], ref refNull3));
                        }

                        dest.TrackCounter.PrintCounterList = new DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (Index = 0; Index <= source.TrackCounter.PrintCounterList.Count - 1; Index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[Index], ref refNull4));
                        }

                        dest.TrackCounter.ScanFaxCounterList = new DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (Index = 0; Index <= source.TrackCounter.ScanFaxCounterList.Count - 1; Index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[Index], ref refNull5));
                        }

                        dest.TrackCounter.TotalSizeCounterList = new DataObjectV515s.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (Index = 0; Index <= source.TrackCounter.TotalSizeCounterList.Count - 1; Index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[Index], ref refNull6));
                        }
                }

                // The edit flag and the counter-clear marker are set last and apply whether or not
                // the source had a counter.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;

        }

        /// <summary>
        /// Copies the identity, password and limit fields, then recomputes the print and send
        /// permissions from FunctionLimit, so the IsPrint and IsSend values copied below are
        /// overwritten. A null dest gets a new object. A given dest has its nested TotalPrint,
        /// BwPrint, ColorPrint, ColorSend and BoxNumberLimit objects written into, so those objects
        /// must already exist. source and source.FunctionLimit must not be null.
        /// </summary>
        public static DataObjectV515s.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV711.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV515s.Device.UserAuth.Parameter.CTrackSetting dest)
        {

            if (dest == null)
            {
                dest = new DataObjectV515s.Device.UserAuth.Parameter.CTrackSetting();
            }
            //update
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

            // Any one of copy, print-send or print set to "All" wins over "BlackOnly" in another.
            // For example, EnableCopy2 "BlackOnly" with EnablePrint2 "All" still allows both color
            // and black-and-white. The comparisons call Equals on the literal, so a null setting
            // simply fails to match.
            DataObjectV711.Device.UserAuth.Parameter.CFunctionLimit sFunctionLimit = source.FunctionLimit;

            //-------------------------------------------------------------------------------
            // Print permissions of paper color
            //-------------------------------------------------------------------------------
            if (("All".Equals(sFunctionLimit.EnableCopy2) ||  "All".Equals(sFunctionLimit.EnablePrintSend2) ||  "All".Equals(sFunctionLimit.EnablePrint2)))
            {
                // Print permitted in full color
                dest.ColorPrint.IsPrint = true;
                dest.BwPrint.IsPrint = true;
            }
            else if (("BlackOnly".Equals(sFunctionLimit.EnableCopy2) ||  "BlackOnly".Equals(sFunctionLimit.EnablePrintSend2) ||  "BlackOnly".Equals(sFunctionLimit.EnablePrint2)))
            {
                // Print permitted in black and white only
                dest.ColorPrint.IsPrint = false;
                dest.BwPrint.IsPrint = true;
            }
            else
            {
                // Reached when none of the three settings is "All" or "BlackOnly", for example
                // when all three are "Off".
                dest.ColorPrint.IsPrint = false;
                dest.BwPrint.IsPrint = false;
            }

            //-------------------------------------------------------------------------------
            // Scanning permissions
            //-------------------------------------------------------------------------------
            if (("All".Equals(sFunctionLimit.EnableFaxSend2) ||  "All".Equals(sFunctionLimit.EnableScan2)))
            {
                // Permit scanning
                dest.ColorSend.IsSend = true;
            }
            else
            {
                // Don't permit scanning
                dest.ColorSend.IsSend = false;
            }

            // ColorSend.IsSend at this point depends only on fax send and scan. "All" in either
            // one permits sending, and any other value, including "BlackOnly" or null, denies it.
            return dest;

        }

#region Counter

        /// <summary>
        /// Copies the counter type and count one-to-one. Callers in this class always pass a null
        /// dest, so each call returns a new counter. source must not be null.
        /// </summary>
        public static DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV711.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            if (dest == null)
            {
                dest = new DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter();
            }
            //update
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;

        }

        /// <summary>
        /// Follows the same pattern for size counters: the size code and count are copied unchanged
        /// into a new or given object.
        /// </summary>
        public static DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV711.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            if (dest == null)
            {
                dest = new DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter();
            }
            //update
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;

        }

#endregion

#endregion

    }
}
