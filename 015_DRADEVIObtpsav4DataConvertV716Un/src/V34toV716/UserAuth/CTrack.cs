/*
 * Converts version 34 track records, with their settings and usage counters, into version 716
 * objects. CreateCollection builds a new collection by converting every source entry in order.
 * MoveCollection instead writes converted source entries into existing dest slots chosen by their
 * edit flag, and reports how many it filled. ConvertItem does the per-record work: it rebuilds the
 * track setting through ConvertTrackSetting, rebuilds each counter list through ConvertTypeCounter
 * and ConvertSizeCounter, and maps the edit flag through CCommon.GetEditFlag. ConvertTrackSetting
 * also derives the string function limits from the print and colour send flags.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V34toV716.UserAuth
{
    // Management information of track function
    public class CTrack
    {
        /// <summary>
        /// Create the CTrackInfoCollection class instance of V716.
        /// </summary>
        /// <param name="sourceList">Source collection</param>
        /// <returns>The CTrackInfoCollection instance of V716</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // The new collection keeps the source order. A null source entry adds a null item,
            // because ConvertItem returns null for it.
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CTrackInfoCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CTrackInfoCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo sourceInstance in sourceList)
            {
                destList.Add(CTrack.ConvertItem(sourceInstance, null));
            }
            return destList;
        }
        /// <summary>
        /// Move the data of CTrackInfoCollection class instance.
        /// </summary>
        /// <param name="sourceList">Source collection</param>
        /// <param name="destList">Dest collection</param>
        /// <returns>The movement data count</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // intEdtIndex collects the dest indexes that may be overwritten and intEdtCount counts
            // them. intSourceIndex counts how many of those slots have been filled, and it is also
            // the return value.
            int[] intEdtIndex = null;
            int intEdtCount = 0, intSourceIndex = 0;
            // Nothing is moved unless there is at least one dest item at or after intStartIndex.
            if (intStartIndex < destList.Count)
            {
                {
                    var withBlock = destList;
                    // Scans dest from intStartIndex to its end, so entries before intStartIndex
                    // are never overwritten.
                    for (int intDestIndex = intStartIndex; intDestIndex <= withBlock.Count - 1; intDestIndex++)
                    {
                        // Check EditFlag and Save the index
                        switch (withBlock[intDestIndex].EditFlag)
                        {
                            // Only dest entries flagged Modified or Registered become slots;
                            // entries with any other flag are left alone.
                            case DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Registered:
                                // Grows the index array by one for each match, copying the old
                                // contents first, so after the append its length equals
                                // intEdtCount.
                                int[] copyarray = intEdtIndex;
                                intEdtIndex = new int[intEdtCount + 1];
                                if (copyarray != null)
                                {
                                    Array.Copy(copyarray, intEdtIndex, Math.Min(intEdtCount + 1, copyarray.Length));
                                }
                                intEdtIndex[intEdtCount] = intDestIndex;
                                intEdtCount += 1;
                                break;
                        }
                    }
                }

                // Save the edited data
                if (intEdtCount > 0)
                {
                    // The source entries to save are matched one to one with the collected slots.
                    // Once every free slot is filled, the remaining source entries are not saved.
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo sourceInstance in sourceList)
                    {
                        // Stops as soon as every collected slot has been filled, without visiting
                        // the remaining source entries.
                        if (intSourceIndex >= intEdtCount) break;
                        // If EditFlag = No change, Add or Change, save the data
                        switch (sourceInstance.EditFlag)
                        {
                            // Only a Modified source entry is written, and it uses up one slot.
                            // Source entries with any other flag are passed over.
                            case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // ConvertItem updates the existing dest entry in place, so its
                                // return value is not needed. For example, with slots [2, 4] and
                                // Modified sources A, B and C, A goes to dest[2], B goes to
                                // dest[4], and the loop stops before C, so the method returns 2.
                                CTrack.ConvertItem(sourceInstance, destList[intEdtIndex[intSourceIndex]]);
                                intSourceIndex += 1;
                                break;
                        }
                    }
                }
            }
            // The result is zero when intStartIndex is at or past the end of dest, when no slot
            // was found, or when no source entry is Modified.
            return intSourceIndex;
        }

        /// <summary>
        /// Convert CTrackInfo parameters
        /// </summary>
        /// <param name="source">source TrackInfo</param>
        /// <param name="dest">dest TrackInfo</param>
        /// <returns>The dest instance of TrackInfo</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV34.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CTrackInfo dest)
        {
            // A null source yields null and leaves any given dest untouched.
            if (source == null) return null;
            if (dest == null) dest = new DataObjectV716.Device.UserAuth.CTrackInfo();
            // A null target makes ConvertTrackSetting allocate a new setting, so the previous
            // TrackSetting of dest is replaced rather than updated.
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTrackSetting destTackSetting = null;
            var withBlock = dest;
            withBlock.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref destTackSetting);
            // Without a source counter, dest keeps whatever TrackCounter it already had. With one,
            // a new counter and freshly built lists replace the old ones.
            if (source.TrackCounter != null)
            {
                withBlock.TrackCounter = new DataObjectV716.Device.UserAuth.Parameter.CTrackCounter();
                {
                    var withBlock1 = withBlock.TrackCounter;
                    withBlock1.TrackID = source.TrackCounter.TrackID;
                    withBlock1.TrackType = source.TrackCounter.TrackType;
                    // Count minus one gives the last index, so an empty list gives -1 and no
                    // items. Each of the five counter lists is rebuilt the same way, in source
                    // order, with a new item per entry.
                    int lngCount = source.TrackCounter.TotalCounterList.Count - 1;
                    int callCount = 0;
                    withBlock1.TotalCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (callCount = 0; callCount <= lngCount; callCount++)
                    {
                        DataObjectV716.Device.UserAuth.Parameter.CTypeCounter destTypeCounter = null;
                        withBlock1.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[callCount], ref destTypeCounter));
                    }
                    withBlock1.CopyCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                    lngCount = source.TrackCounter.CopyCounterList.Count - 1;
                    for (callCount = 0; callCount <= lngCount; callCount++)
                    {
                        DataObjectV716.Device.UserAuth.Parameter.CTypeCounter destTypeCounter = null;
                        withBlock1.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[callCount], ref destTypeCounter));
                    }
                    withBlock1.PrintCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                    lngCount = source.TrackCounter.PrintCounterList.Count - 1;
                    for (callCount = 0; callCount <= lngCount; callCount++)
                    {
                        DataObjectV716.Device.UserAuth.Parameter.CTypeCounter destTypeCounter = null;
                        withBlock1.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[callCount], ref destTypeCounter));
                    }
                    withBlock1.ScanFaxCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
                    lngCount = source.TrackCounter.ScanFaxCounterList.Count - 1;
                    for (callCount = 0; callCount <= lngCount; callCount++)
                    {
                        DataObjectV716.Device.UserAuth.Parameter.CTypeCounter destTypeCounter = null;
                        withBlock1.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[callCount], ref destTypeCounter));
                    }
                    withBlock1.TotalSizeCounterList = new DataObjectV716.Device.UserAuth.Parameter.CSizeCounterCollection();
                    lngCount = source.TrackCounter.TotalSizeCounterList.Count - 1;
                    for (callCount = 0; callCount <= lngCount; callCount++)
                    {
                        DataObjectV716.Device.UserAuth.Parameter.CSizeCounter destSizeCounter = null;
                        withBlock1.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[callCount], ref destSizeCounter));
                    }
                }
            }
            // The edit flag is mapped between the two enum types by CCommon.GetEditFlag, and the
            // counter-clear request is copied as it is.
            withBlock.EditFlag = DataConvertV716.UnityToUnity.V34toV716.Common.CCommon.GetEditFlag(source.EditFlag);
            withBlock.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }
        /// <summary>
        /// Convert CTrackSetting parameters
        /// </summary>
        /// <param name="source">source TrackSetting</param>
        /// <param name="dest">dest TrackSetting</param>
        /// <returns>The dest instance of TrackSetting</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV34.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // Scalar fields and limit values are copied as they are into the sub-objects that dest
            // already holds, so those sub-objects must exist on dest.
            if (dest == null) dest = new DataObjectV716.Device.UserAuth.Parameter.CTrackSetting();
            var withBlock = dest;
            withBlock.TrackID = source.TrackID;
            withBlock.TrackType = source.TrackType;
            withBlock.TrackName = source.TrackName;
            withBlock.TrackInfo = source.TrackInfo;
            withBlock.EnableTrackPassword = source.EnableTrackPassword;
            withBlock.TrackPassword = source.TrackPassword;
            {
                var withBlock1 = withBlock.TotalPrint;
                withBlock1.Limit = source.TotalPrint.Limit;
                withBlock1.IsLimitOn = source.TotalPrint.IsLimitOn;
            }
            {
                var withBlock1 = withBlock.BwPrint;
                withBlock1.IsLimitOn = source.BwPrint.IsLimitOn;
                withBlock1.IsPrint = source.BwPrint.IsPrint;
                withBlock1.Limit = source.BwPrint.Limit;
            }
            {
                var withBlock1 = withBlock.ColorPrint;
                withBlock1.IsLimitOn = source.ColorPrint.IsLimitOn;
                withBlock1.IsPrint = source.ColorPrint.IsPrint;
                withBlock1.Limit = source.ColorPrint.Limit;
            }
            withBlock.ColorSend.IsSend = source.ColorSend.IsSend;
            {
                var withBlock1 = withBlock.BoxNumberLimit;
                withBlock1.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                withBlock1.Limit = source.BoxNumberLimit.Limit;
                withBlock1.LimitOn = source.BoxNumberLimit.LimitOn;
                withBlock1.LimitValue = source.BoxNumberLimit.LimitValue;
            }
            // Only the string fields of FunctionLimit are set here, derived from the source print
            // and colour send flags.
            var withBlock2 = withBlock.FunctionLimit;

            // Copy, print-send and print follow the print flags. Colour allowed gives All whatever
            // the black-and-white flag is, black-and-white only gives BlackOnly, and neither gives
            // Off. For example, ColorPrint.IsPrint false with BwPrint.IsPrint true gives
            // BlackOnly.
            if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                // All
                withBlock2.EnableCopy2 = "All";
                withBlock2.EnablePrintSend2 = "All";
                withBlock2.EnablePrint2 = "All";
            }
            else if (!source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                // BlackOnly
                withBlock2.EnableCopy2 = "BlackOnly";
                withBlock2.EnablePrintSend2 = "BlackOnly";
                withBlock2.EnablePrint2 = "BlackOnly";
            }
            else if (source.ColorPrint.IsPrint && !source.BwPrint.IsPrint)
            {
                // All
                withBlock2.EnableCopy2 = "All";
                withBlock2.EnablePrintSend2 = "All";
                withBlock2.EnablePrint2 = "All";
            }
            else
            {
                // Off
                withBlock2.EnableCopy2 = "Off";
                withBlock2.EnablePrintSend2 = "Off";
                withBlock2.EnablePrint2 = "Off";
            }
            // Scan,Send
            if (source.ColorSend.IsSend)
            {
                // All
                withBlock2.EnableFaxSend2 = "All";
                withBlock2.EnableScan2 = "All";
            }
            else
            {
                // BlackOnly
                withBlock2.EnableFaxSend2 = "BlackOnly";
                // Without colour send, fax and scan fall back to BlackOnly, so this branch never
                // yields Off.
                withBlock2.EnableScan2 = "BlackOnly";
            }

            // Custom copy and scan patterns are always disabled, whatever dest held before.
            withBlock.CopyCustomPattern.IsEnable = false;
            withBlock.ScanCustomPattern.IsEnable = false;

            return dest;
        }
        /// <summary>
        /// Do ConvertTypeCounter
        /// </summary>
        /// <param name="source">TypeCounterBase class for source data area</param>
        /// <param name="dest">TypeCounterBase class for dest data area</param>
        /// <returns>Copy destination: dest</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV34.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounter();
            }
            var withBlock = dest;
            // Copies the counter type and count onto dest, allocating it when null. ConvertItem
            // always passes null, so every list item it builds is new.
            withBlock.CounterType = source.CounterType;
            withBlock.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Do ConvertSizeCounter
        /// </summary>
        /// <param name="source">SizeCounterBase class for source data area</param>
        /// <param name="dest">SizeCounterBase class for dest data area</param>
        /// <returns>Copy destination: dest</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV34.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV716.Device.UserAuth.Parameter.CSizeCounter();
            }
            var withBlock = dest;
            // Copies the size code and count onto dest, allocating it when null, the same way as
            // the type counter.
            withBlock.SizeCode = source.SizeCode;
            withBlock.Count = source.Count;
            return dest;
        }
    }
}
