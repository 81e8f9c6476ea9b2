/*
 * Converts V322 track records into V722 ones, either into a new collection or by overwriting
 * chosen items of an existing collection. CreateCollection and MoveCollection both pass each
 * record to ConvertItem. ConvertItem rebuilds the track setting through ConvertTrackSetting and
 * the counter lists through ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is
 * passed down this chain, and only ConvertTrackSetting reads it, to choose the function limit
 * strings. Every method is static and works only on the objects passed in.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V322toV722.UserAuth
{
    public class CTrack
    {
        #region Internal Methods

        /// <summary>
        /// Builds a new V722 collection with one entry per source item, in source order. Each call
        /// to ConvertItem gets a null dest, so every entry is a new object. A null source item
        /// makes ConvertItem return null, and that null is passed on to Add.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CTrackInfoCollection target = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CTrackInfoCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo oItem in sourceList)
            {
                target.Add(CTrack.ConvertItem(oItem, null, IsMonochrome));
            }

            return target;
        }

        /// <summary>
        /// Makes two passes. The first pass collects the indices of destination items flagged
        /// Appended or Modified, from intStartIndex to the end. The second pass overwrites those
        /// items in place with converted source items. Example: destination flags [Registered,
        /// Appended, Registered, Modified, Appended] with start 1 give slots [1, 3, 4]. Source
        /// flags [Appended, other, Registered, Registered, Modified] fill slots 1, 3 and 4 from
        /// source items 0, 2 and 3. The method returns 3, and source item 4 is never reached.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {
            // targetIndexCount is the number of filled entries in targetIndex. nLoop counts the
            // items written and is also the position of the next slot to fill.
            int targetIndexCount = 0;
            int[] targetIndex = null;
            int index = 0;
            int nLoop = 0;

            // Nothing is written unless the start index lies within the destination list.
            // For example, with 5 items a start index of 4 passes (4 < 5), while a start index of
            // 5 returns 0.
            if (intStartIndex < destList.Count)
            {
                for (index = intStartIndex; index <= destList.Count - 1; index++)
                {
                    // Only destination items flagged Appended or Modified can receive data; items
                    // with any other flag are left untouched.
                    switch (destList[index].EditFlag)
                    {
                        #region Using_Add_Replace

                        case DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Modified:

                            // The slot array grows by one element on each hit, and the old entries
                            // are copied over. The old length always equals targetIndexCount, so
                            // Math.Min copies all of them. Example: with slots [1, 3], a third hit
                            // at index 4 allocates length 3, copies 2 entries, and stores 4 at
                            // position 2.
                            int[] oOldTargetIndex = targetIndex;
                            targetIndex = new int[targetIndexCount + 1];

                            if (oOldTargetIndex != null)
                            {
                                Array.Copy(oOldTargetIndex, targetIndex, Math.Min(targetIndexCount + 1, oOldTargetIndex.Length));
                            }

                            targetIndex[targetIndexCount] = index;
                            targetIndexCount += 1;
                            break;

                        #endregion

                        default:
                            // Inside this switch, continue moves on to the next destination index,
                            // which here has the same effect as break.
                            continue;
                    }
                }

                // With no qualifying destination slots, no source item is read and the method
                // returns 0.
                if (targetIndexCount > 0)
                {
                    // Source items flagged None, Add or Replace are paired in order with the
                    // collected destination slots. The n-th such source item goes to the n-th
                    // matching destination index. Such source items beyond the slots are not
                    // written.
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo EachObject_loopVariable in sourceList)
                    {
                        // Stops as soon as every collected slot has been filled, so the rest of
                        // the source is not scanned.
                        if (nLoop >= targetIndexCount)
                        {
                            break;
                        }
                        switch (EachObject_loopVariable.EditFlag)
                        {
                            #region Using_None_Add_Replace

                            case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // The existing destination object is updated in place, so the
                                // return value is not needed. Its TrackSetting is replaced by a
                                // new object, and its TrackCounter is replaced whenever the source
                                // has one.
                                CTrack.ConvertItem(EachObject_loopVariable, destList[targetIndex[nLoop]], IsMonochrome);
                                nLoop += 1;
                                break;

                            #endregion

                            default:
                                continue;
                        }
                    }
                }
            }

            return nLoop;
        }

        /// <summary>
        /// Returns null for a null source and creates dest when it is null. It always replaces
        /// dest.TrackSetting, but rebuilds dest.TrackCounter only when the source has a counter.
        /// Otherwise dest keeps the counter it already had. The edit flag is mapped through
        /// CCommon.GetEditFlag, and IsExecuteCounterClear is copied as is.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
        {
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CTrackInfo();
            }

            // Passing a null dest makes ConvertTrackSetting build a new setting object rather than
            // update the one dest already holds. source.TrackSetting must be set, because
            // ConvertTrackSetting reads its members directly.
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTrackSetting tmpTrackSetting = null;
            dest.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, ref tmpTrackSetting, IsMonochrome);

            // Without a source counter, dest.TrackCounter is left as it was.
            if (source.TrackCounter != null)
            {
                // The counter and all five of its lists are built new, so the destination lists
                // hold exactly the source entries, in the same order.
                dest.TrackCounter = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTrackCounter();

                dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                int EachTypeCounterIndex = 0;

                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter tmpTypeCounter = null;

                dest.TrackCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (EachTypeCounterIndex = 0; EachTypeCounterIndex <= source.TrackCounter.TotalCounterList.Count - 1; EachTypeCounterIndex++)
                {
                    // The reset makes each ConvertTypeCounter call create its own object. If the
                    // variable were left set, every call would overwrite and add the same instance
                    // again.
                    tmpTypeCounter = null;

                    dest.TrackCounter.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList[EachTypeCounterIndex], ref tmpTypeCounter));
                }

                dest.TrackCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (EachTypeCounterIndex = 0; EachTypeCounterIndex <= source.TrackCounter.CopyCounterList.Count - 1; EachTypeCounterIndex++)
                {
                    tmpTypeCounter = null;

                    dest.TrackCounter.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList[EachTypeCounterIndex], ref tmpTypeCounter));
                }

                dest.TrackCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (EachTypeCounterIndex = 0; EachTypeCounterIndex <= source.TrackCounter.PrintCounterList.Count - 1; EachTypeCounterIndex++)
                {
                    tmpTypeCounter = null;

                    dest.TrackCounter.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList[EachTypeCounterIndex], ref tmpTypeCounter));
                }

                dest.TrackCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (EachTypeCounterIndex = 0; EachTypeCounterIndex <= source.TrackCounter.ScanFaxCounterList.Count - 1; EachTypeCounterIndex++)
                {
                    tmpTypeCounter = null;

                    dest.TrackCounter.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[EachTypeCounterIndex], ref tmpTypeCounter));
                }

                // Only the total list has per-size counters; the copy, print and scan/fax counters
                // are per-type only.
                int EachSizeCounterIndex = 0;

                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter tmpSizeCounter = null;

                dest.TrackCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounterCollection();

                for (EachSizeCounterIndex = 0; EachSizeCounterIndex <= source.TrackCounter.TotalSizeCounterList.Count - 1; EachSizeCounterIndex++)
                {
                    // Reset for the same reason as the type counters: one new size counter object
                    // per source entry.
                    tmpSizeCounter = null;

                    dest.TrackCounter.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[EachSizeCounterIndex], ref tmpSizeCounter));
                }
            }

            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V322toV722.Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// Copies the identity, password, limit and box fields from source, and derives the
        /// FunctionLimit strings from the print permissions and IsMonochrome. TotalPrint, BwPrint,
        /// ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit and the custom patterns are written
        /// into, not assigned, so these objects must already exist on dest.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTrackSetting();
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

            // This is a second reference to dest.FunctionLimit, so every assignment through it
            // changes dest.
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CFunctionLimit tmpFunctionLimit = dest.FunctionLimit;
            // For colour devices, copy, scan and print are All when colour printing is allowed,
            // BlackOnly when only black-and-white printing is allowed, and Off when neither is
            // allowed. Example: ColorPrint.IsPrint false and BwPrint.IsPrint true give BlackOnly
            // for all three.
            if (IsMonochrome == false)
            {
                if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == true)
                {
                    tmpFunctionLimit.EnableCopy2 = "All";
                    tmpFunctionLimit.EnableScan2 = "All";
                    tmpFunctionLimit.EnablePrint2 = "All";
                }
                else if (source.ColorPrint.IsPrint == false && source.BwPrint.IsPrint == true)
                {
                    tmpFunctionLimit.EnableCopy2 = "BlackOnly";
                    tmpFunctionLimit.EnableScan2 = "BlackOnly";
                    tmpFunctionLimit.EnablePrint2 = "BlackOnly";
                }
                else if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == false)
                {
                    tmpFunctionLimit.EnableCopy2 = "All";
                    tmpFunctionLimit.EnableScan2 = "All";
                    tmpFunctionLimit.EnablePrint2 = "All";
                }
                else
                {
                    tmpFunctionLimit.EnableCopy2 = "Off";
                    tmpFunctionLimit.EnableScan2 = "Off";
                    tmpFunctionLimit.EnablePrint2 = "Off";
                }
                // Fax send and print send follow ColorSend alone, giving All or BlackOnly. They
                // are never Off here.
                if (source.ColorSend.IsSend == true)
                {
                    tmpFunctionLimit.EnableFaxSend2 = "All";
                    tmpFunctionLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    tmpFunctionLimit.EnableFaxSend2 = "BlackOnly";
                    tmpFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                // For monochrome devices, copy, print and print send are always All, whatever the
                // print flags say. Only fax send and scan depend on ColorSend.
                tmpFunctionLimit.EnableCopy2 = "All";
                tmpFunctionLimit.EnablePrint2 = "All";
                tmpFunctionLimit.EnablePrintSend2 = "All";
                if (source.ColorSend.IsSend == true)
                {
                    tmpFunctionLimit.EnableFaxSend2 = "All";
                    tmpFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    tmpFunctionLimit.EnableFaxSend2 = "BlackOnly";
                    tmpFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
   
            // Both custom patterns are switched off on every conversion, whatever the source held.
            dest.CopyCustomPattern.IsEnable = false;
            dest.ScanCustomPattern.IsEnable = false;

            return dest;
        }

        /// <summary>
        /// Copies the counter type and count. Callers pass a null dest to get a new object per
        /// entry. A non-null dest is overwritten and returned.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter();
            }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// Copies the size code and count, and follows the same dest rule as ConvertTypeCounter.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter();
            }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

            return dest;
        }
        #endregion
    }
}
