

/*
 * Converts V79 track records, each holding a track setting, optional usage counters and an edit
 * flag, into V421 track records. CreateCollection builds a new V421 list from a V79 list.
 * MoveCollection works on an existing V421 list: it first finds the entries flagged Appended or
 * Modified from a start index on, then overwrites them in order with the V79 entries flagged
 * Registered, Appended or Modified. Both paths convert each record with ConvertItem, which hands
 * the setting to ConvertTrackSetting and each counter to ConvertTypeCounter or ConvertSizeCounter.
 * Each of those helpers creates a new target object when given a null one.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV421.UserAuth
{
    using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;
    using V421 = DRADEVIO.bt.psa.v4.DataObjectV421;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter;
    using static DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine;

    /// <summary>
    /// Shared, stateless helpers that turn V79 track records into V421 ones, either as a new list
    /// or by overwriting flagged entries of an existing list.
    /// </summary>
    public class CTrack
    {
#region Create
        /// -----------------------------------------------------------------------------
        /// <summary>
        /// Create Collection from OBJ to DTO
        /// </summary>
        /// <param name="sourceList">OBJ Collection.</param>
        /// <returns>DTO Collection</returns>
        /// <remarks>
        /// </remarks>
        /// -----------------------------------------------------------------------------
        public static V421.Device.UserAuth.CTrackInfoCollection CreateCollection(V79.Device.UserAuth.CTrackInfoCollection sourceList)
        {

            // The result is always a new collection that keeps the source order and gets one Add
            // per source entry, so an empty sourceList gives an empty collection.
            V421.Device.UserAuth.CTrackInfoCollection destination = new V421.Device.UserAuth.CTrackInfoCollection();
            // 1 item
            foreach (V79.Device.UserAuth.CTrackInfo sourceItem in sourceList)
            {
                // Passing null as dest makes ConvertItem build a fresh V421 item; a null source
                // item comes back as null and that null is what gets passed to Add.
                destination.Add(ConvertItem(sourceItem, null));
            }

            return destination;

        }

#endregion


#region Move/Update
        /// -----------------------------------------------------------------------------
        /// <summary>
        /// Move/Update Collection from OBJ to DTO.
        /// </summary>
        /// <param name="sourceList">OBJ Collection.</param>
        /// <param name="destList">DTO Collection.</param>
        /// <param name="intStartIndex">Base Index of DTO Collection.</param>
        /// <returns>Update Count.</returns>
        /// <remarks>
        /// </remarks>
        /// -----------------------------------------------------------------------------
        public static int MoveCollection(V79.Device.UserAuth.CTrackInfoCollection sourceList, ref V421.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {

            // Declare Variables
            int[] arrUpdateIndexes = null;
            // intUpdateCount counts the destination slots found, intIndex counts the slots already
            // written and is the value returned, and intListIndex walks destList.
            int intUpdateCount = 0;
            int intIndex = 0; // intIndex of array.
            int intListIndex = default(int); // intIndex of list.

            // 1 item
                // Check if have updating items.
                if (intStartIndex <= destList.Count - 1)
                {
                    // Get updating indexes.
                    for (intListIndex = intStartIndex; intListIndex <= destList.Count - 1; intListIndex++)
                    {
                        // Collects the positions from intStartIndex to the end whose flag is
                        // Appended or Modified, and skips every other flag. Example: flags
                        // [Registered, Modified, Appended, Registered] with intStartIndex 1 give
                        // arrUpdateIndexes [1, 2] and intUpdateCount 2. If intStartIndex is past
                        // the last index, the outer check fails and the method returns 0 without
                        // touching the list.
                        switch (destList[intListIndex].EditFlag)
                        {
                            case EEditFlag.Appended:
                            case EEditFlag.Modified:
                                // Add intIndex to array.
                                System.Array.Resize(ref arrUpdateIndexes, intUpdateCount + 1);
                                // The array grows by one element per match, so its length always
                                // equals intUpdateCount and the indexes stay in ascending list
                                // order.
                                arrUpdateIndexes[intUpdateCount] = intListIndex;
                                intUpdateCount += 1; // Count up
                            break;
                        }
                    } // intIndex

                    // Update when have updating items.
                    if (intUpdateCount > 0)
                    {
                        // Source entries are paired with the collected slots purely by order; no
                        // field is compared. In the example above, the first and second source
                        // entries flagged Registered, Appended or Modified overwrite positions 1
                        // and 2. Source entries with any other flag are skipped and use no slot.
                        foreach (V79.Device.UserAuth.CTrackInfo sourceItem in sourceList)
                        {
                            // Only add, update and none operation are available in the list.
                            switch (sourceItem.EditFlag)
                            {
                                case V79.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case V79.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case V79.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    // Once every collected slot is used, the remaining source
                                    // entries are not written.
                                    if (intIndex >= intUpdateCount) break;
                                    // The list entry is updated in place, and its EditFlag is
                                    // replaced by the one derived from the source entry.
                                    ConvertItem(sourceItem, destList[arrUpdateIndexes[intIndex]]);
                                    // intIndex ends as the smaller of the number of eligible
                                    // source entries and intUpdateCount; with 3 eligible source
                                    // entries and 2 slots, the method returns 2.
                                    intIndex += 1; // Count up
                                break;
                            }
                        }
                    } // If intUpdateCount > 0
                } // If intStartIndex < .Count - 1

            // Return updating count.
            return intIndex;
        }
#endregion


#region Convert
        /// -----------------------------------------------------------------------------
        /// <summary>
        /// Convert Item from OBJ to DTO.
        /// </summary>
        /// <param name="source">OBJ Item.</param>
        /// <param name="dest">DTO Item.</param>
        /// <returns>DTO Item.</returns>
        /// <remarks>
        /// </remarks>
        /// -----------------------------------------------------------------------------
        public static V421.Device.UserAuth.CTrackInfo ConvertItem(V79.Device.UserAuth.CTrackInfo source, V421.Device.UserAuth.CTrackInfo dest)
        {

            // Check if source is Nothing.
            if (source == null)
            {
                // A null source yields null even when dest was supplied, and dest is then left
                // unchanged.
                return null;
            }

            // Check if dest is Nothing.
            if (dest == null)
            {
                dest = new V421.Device.UserAuth.CTrackInfo();
            }

            // When dest is an existing list entry, that same object is changed in place and
            // returned.
                // Convert TrackSetting
                DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                // refNull1 is always null here, so ConvertTrackSetting builds a new setting
                // object, and any TrackSetting the destination already held is replaced, not
                // updated.
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1);

                // Convert TrackCounter
                if (source.TrackCounter != null)
                {
                    // When source.TrackCounter is null this block is skipped and dest.TrackCounter
                    // keeps what it had; otherwise it is replaced by a new object whose five lists
                    // are all rebuilt.
                    dest.TrackCounter = new V421.Device.UserAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                        //TotalCounter
                        int indexTotalCounter = 0;
                        dest.TrackCounter.TotalCounterList = new V421.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each loop runs from 0 to Count - 1 inclusive, so an empty source list
                        // leaves the new target list empty; the same index variable is reused for
                        // all five lists.
                        for (indexTotalCounter = 0; indexTotalCounter <= source.TrackCounter.TotalCounterList.Count - 1; indexTotalCounter++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            // A fresh null ref for each entry makes ConvertTypeCounter create a
                            // separate counter object per entry, so no counter is shared between
                            // lists.
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[indexTotalCounter], ref refNull2));
                        }

                        //CopyCounter
                        dest.TrackCounter.CopyCounterList = new V421.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (indexTotalCounter = 0; indexTotalCounter <= source.TrackCounter.CopyCounterList.Count - 1; indexTotalCounter++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[indexTotalCounter], ref refNull3));
                        }

                        //PrintCounter
                        dest.TrackCounter.PrintCounterList = new V421.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (indexTotalCounter = 0; indexTotalCounter <= source.TrackCounter.PrintCounterList.Count - 1; indexTotalCounter++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[indexTotalCounter], ref refNull4));
                        }

                        //ScanFaxCounter
                        dest.TrackCounter.ScanFaxCounterList = new V421.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (indexTotalCounter = 0; indexTotalCounter <= source.TrackCounter.ScanFaxCounterList.Count - 1; indexTotalCounter++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[indexTotalCounter], ref refNull5));
                        }

                        //TotalSizeCounter
                        dest.TrackCounter.TotalSizeCounterList = new V421.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (indexTotalCounter = 0; indexTotalCounter <= source.TrackCounter.TotalSizeCounterList.Count - 1; indexTotalCounter++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            // Size counters go through ConvertSizeCounter, which carries SizeCode
                            // and Count instead of CounterType and Count.
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[indexTotalCounter], ref refNull6));
                        }

                }

                // Convert Extends property.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                // EditFlag and IsExecuteCounterClear are written whether or not TrackCounter was
                // present.
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }
#endregion

#region ConvertTrackSetting
        /// -----------------------------------------------------------------------------
        /// <summary>
        /// Convert Item from OBJ to DTO.
        /// </summary>
        /// <param name="source">OBJ Item.</param>
        /// <param name="dest">DTO Item.</param>
        /// <returns>DTO Item.</returns>
        /// <remarks>
        /// </remarks>
        /// -----------------------------------------------------------------------------
        public static V421.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(V79.Device.UserAuth.Parameter.CTrackSetting source, ref V421.Device.UserAuth.Parameter.CTrackSetting dest)
        {

            // Check if dest is Nothing.
            if (dest == null)
            {
                // ConvertItem passes a null ref, so a new setting is created on each call; a
                // caller that passes an existing object gets that object filled and returned, and
                // the ref argument then points at the same instance.
                dest = new V421.Device.UserAuth.Parameter.CTrackSetting();
            }

                // source and its nested TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit
                // and FunctionLimit objects are read without null checks, so all of them must be
                // present.
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;

                // TotalPrint
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                // BwPrint
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    // The IsPrint values copied for BwPrint and ColorPrint are replaced later by
                    // the FunctionLimit rule, and ColorSend.IsSend is replaced the same way, so
                    // from these groups only IsLimitOn and Limit are kept from the source.
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                // ColorPrint
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                // ColorSend
                dest.ColorSend.IsSend = source.ColorSend.IsSend;

                // BoxNumberLimit
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

                // FunctionLimit
                V79.Device.UserAuth.Parameter.CFunctionLimit functionLimit = source.FunctionLimit;


                // COLOR PRINT
                if (("All".Equals(functionLimit.EnableCopy2) ||  "All".Equals(functionLimit.EnablePrintSend2) ||  "All".Equals(functionLimit.EnablePrint2)))
                {

                    // All
                    dest.ColorPrint.IsPrint = true;
                    // The checks are ordered so that "All" in any of EnableCopy2, EnablePrintSend2
                    // or EnablePrint2 wins over "BlackOnly" in another. For example, Copy2
                    // "BlackOnly" with Print2 "All" turns both colour and black-and-white printing
                    // on. The comparisons are exact and case-sensitive, and a null field just
                    // fails to match.
                    dest.BwPrint.IsPrint = true;
                }
                else if (("BlackOnly".Equals(functionLimit.EnableCopy2) ||  "BlackOnly".Equals(functionLimit.EnablePrintSend2) ||  "BlackOnly".Equals(functionLimit.EnablePrint2)))
                {

                    // BlackOnly
                    dest.ColorPrint.IsPrint = false;
                    // Reached only when no field is "All" but at least one is "BlackOnly", for
                    // example Copy2 "BlackOnly" with the other two "Off": colour printing is
                    // turned off and black-and-white printing on.
                    dest.BwPrint.IsPrint = true;
                }
                else
                {

                    // None
                    dest.ColorPrint.IsPrint = false;
                    // Any other combination, including all three fields null, turns both kinds of
                    // printing off. Colour sending is decided separately below: "All" in
                    // EnableFaxSend2 or EnableScan2 turns it on, and any other value turns it off.
                    dest.BwPrint.IsPrint = false;
                }

                // COLOR SEND
                if (("All".Equals(functionLimit.EnableFaxSend2) ||  "All".Equals(functionLimit.EnableScan2)))
                {

                    // All
                    dest.ColorSend.IsSend = true;
                }
                else
                {

                    // NotAll
                    dest.ColorSend.IsSend = false;
                }



            // Return
            return dest;
        }
#endregion

#region ConvertTypeCounter
        /// -----------------------------------------------------------------------------
        /// <summary>
        /// Convert Item from OBJ to DTO.
        /// </summary>
        /// <param name="source">OBJ Item.</param>
        /// <param name="dest">DTO Item.</param>
        /// <returns>DTO Item.</returns>
        /// <remarks>
        /// </remarks>
        /// -----------------------------------------------------------------------------
        public static V421.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V79.Device.UserAuth.Parameter.CTypeCounter source, ref V421.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // Check if dest is Nothing.
            if (dest == null)
            {
                // A null dest is replaced by a new counter, which is both returned and visible
                // through the caller's ref variable.
                dest = new V421.Device.UserAuth.Parameter.CTypeCounter();
            }

                // source must not be null; only CounterType and Count are carried over.
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            // Return
            return dest;
        }
#endregion

#region ConvertSizeCounter
        /// -----------------------------------------------------------------------------
        /// <summary>
        /// Convert Item from OBJ to DTO.
        /// </summary>
        /// <param name="source">OBJ Item.</param>
        /// <param name="dest">DTO Item.</param>
        /// <returns>DTO Item.</returns>
        /// <remarks>
        /// </remarks>
        /// -----------------------------------------------------------------------------
        public static V421.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V79.Device.UserAuth.Parameter.CSizeCounter source, ref V421.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            // Check if dest is Nothing.
            if (dest == null)
            {
                // Same rule as ConvertTypeCounter: a null dest gets a new size counter that is
                // returned and also visible through the ref argument.
                dest = new V421.Device.UserAuth.Parameter.CSizeCounter();
            }

                // source must not be null; only SizeCode and Count are carried over.
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            // Return
            return dest;
        }
#endregion

    }
}
