/*
 * Converts V32 track records into V77 track records, either as a new collection or by overwriting
 * chosen entries of an existing one. Both paths go through ConvertItem, which hands the setting to
 * ConvertTrackSetting and each counter to ConvertTypeCounter or ConvertSizeCounter.
 * ConvertTrackSetting also derives the V77 *2 permission strings from the print and send flags.
 * MoveCollection depends on the edit flags of both collections to decide which destination slots
 * are overwritten and which source items fill them.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.UserAuth
{
    public class CTrack
    {
        /// <summary>
        /// Each source item becomes a new V77 item because dest is null. A null source item makes
        /// ConvertItem return null, which is added as a null entry.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            var destList = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfoCollection();
            foreach (DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo srcItem in sourceList)
            {
                destList.Add(ConvertItem(srcItem, null));
            }
            return destList;
        }
        /// <summary>
        /// Overwrites the destination items that are flagged Update or ADTemp, starting at
        /// intStartIndex, with source items in order, and returns how many were overwritten.
        /// Nothing moves when intStartIndex is past the last index.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // Collects the destination indices that may be overwritten, in ascending order.
            int[] updList = null;
            int intLoopIndex = 0;
            int intUpdCnt = 0;
            int intMoveCnt = 0;

            // Also covers an empty destList, where Count - 1 is -1 and no index can qualify.
            if (intStartIndex <= destList.Count - 1)
            {
                for (intLoopIndex = intStartIndex; intLoopIndex <= destList.Count - 1; intLoopIndex++)
                {
                    var withBlock = destList[intLoopIndex].EditFlag;
                    if (withBlock == DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Modified || withBlock == DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Registered)
                    {
                        // Grows updList by one slot per match, copying the old contents across.
                        // For example, start 2 with indices 2 and 4 flagged Modified or Registered
                        // and index 3 not gives updList {2, 4} and intUpdCnt 2.
                        int[] vntTmpArray = updList;
                        updList = new int[intUpdCnt + 1];
                        if (vntTmpArray is object)
                        {
                            Array.Copy(vntTmpArray, updList, Math.Min(intUpdCnt + 1, vntTmpArray.Length));
                        }

                        updList[intUpdCnt] = intLoopIndex; // 引数より後に更新ありのものの数を求め、更新ありのものの番号を退避しておく
                        intUpdCnt += 1;
                    }
                }

                // Each source item flagged NoChange, Add or Update takes the next recorded slot.
                // Once all intUpdCnt slots are taken, further source items are not moved.
                if (intUpdCnt > 0)
                {
                    foreach (DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo srcItem in sourceList)
                    {
                        // Source items with any flag other than Registered, Appended or Modified
                        // are skipped and take no slot.
                        var withBlock1 = srcItem.EditFlag;
                        switch (withBlock1)
                        {
                            case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified:
                                {
                                    // This break only leaves the switch, not the foreach. Once
                                    // every slot is used, the remaining sources are still visited
                                    // but not moved. For example, with slots {2, 4} and sources
                                    // flagged Modified, Appended and Registered, the first goes to
                                    // index 2, the second to index 4, the third is dropped, and
                                    // the method returns 2.
                                    if (intMoveCnt >= intUpdCnt)
                                    {
                                        break;
                                    }
                                    // Overwrites the existing object at that index in place. The
                                    // returned reference is the same object, so it is not stored
                                    // again.
                                    ConvertItem(srcItem, destList[updList[intMoveCnt]]); // 前回(引数で)エラーだったもの、今回当該メソッドでエラーになったものを上書き
                                    intMoveCnt += 1;
                                    break;
                                } // 割り込みで作成(ADTempはEdit)Flagが保存されているため上書きしない
                        }
                    }
                }
            }

            return intMoveCnt; // Move数を返す
        }
        /// <summary>
        /// Null source returns null without touching dest. Otherwise dest is reused or created,
        /// filled, and returned.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfo dest)
        {
            if (source is null)
            {
                return null;
            }

            if (dest is null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfo();
            }

            // Kept null so ConvertTrackSetting always builds a new setting, which replaces
            // whatever TrackSetting dest held.
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTrackSetting tmpTackSetting = null;

            {
                var withBlock = dest;
                withBlock.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref tmpTackSetting);

                // When the source has no counter, dest.TrackCounter is not assigned and keeps its
                // existing value. When there is one, a new counter object and all five lists are
                // rebuilt from scratch.
                if (source.TrackCounter is object)
                {
                    withBlock.TrackCounter = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTrackCounter();
                    {
                        var withBlock1 = withBlock.TrackCounter;
                        withBlock1.TrackID = source.TrackCounter.TrackID;
                        withBlock1.TrackType = source.TrackCounter.TrackType;
                        int intLoopIndex = 0;
                        withBlock1.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounterCollection();
                        int intMaxValue = source.TrackCounter.TotalCounterList.Count - 1;
                        for (intLoopIndex = 0; intLoopIndex <= intMaxValue; intLoopIndex++)
                        {
                            // Declared inside the loop as null, so each counter element is a new
                            // object rather than one shared, repeatedly overwritten instance.
                            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter tmpCollection = null;
                            withBlock1.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[intLoopIndex], ref tmpCollection));
                        }

                        withBlock1.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounterCollection();
                        int intMaxValue1 = source.TrackCounter.CopyCounterList.Count - 1;
                        for (intLoopIndex = 0; intLoopIndex <= intMaxValue1; intLoopIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter tmpCollection = null;
                            withBlock1.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[intLoopIndex], ref tmpCollection));
                        }

                        withBlock1.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounterCollection();
                        int intMaxValue2 = source.TrackCounter.PrintCounterList.Count - 1;
                        for (intLoopIndex = 0; intLoopIndex <= intMaxValue2; intLoopIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter tmpCollection = null;
                            withBlock1.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[intLoopIndex], ref tmpCollection));
                        }

                        withBlock1.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounterCollection();
                        int intMaxValue3 = source.TrackCounter.ScanFaxCounterList.Count - 1;
                        for (intLoopIndex = 0; intLoopIndex <= intMaxValue3; intLoopIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter tmpCollection = null;
                            withBlock1.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intLoopIndex], ref tmpCollection));
                        }

                        withBlock1.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounterCollection();
                        int intMaxValue4 = source.TrackCounter.TotalSizeCounterList.Count - 1;
                        for (intLoopIndex = 0; intLoopIndex <= intMaxValue4; intLoopIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter tmpCollection = null;
                            // Size counters go through ConvertSizeCounter. The four lists above
                            // all use ConvertTypeCounter.
                            withBlock1.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intLoopIndex], ref tmpCollection));
                        }
                    }
                }

                // The edit flag is mapped after the content, through CCommon.GetEditFlag.
                withBlock.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common.CCommon.GetEditFlag(source.EditFlag);
                withBlock.IsExecuteCounterClear = source.IsExecuteCounterClear;
            }

            return dest;
        }
        /// <summary>
        /// Fills dest in place, or a new object when null. Nested parts such as TotalPrint,
        /// FunctionLimit and the custom patterns must already exist on dest, and the plain fields
        /// are copied verbatim.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            if (dest is null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTrackSetting();
            }

            {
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
                    var withBlock2 = withBlock.BwPrint;
                    withBlock2.IsLimitOn = source.BwPrint.IsLimitOn;
                    withBlock2.IsPrint = source.BwPrint.IsPrint;
                    withBlock2.Limit = source.BwPrint.Limit;
                }
                {
                    var withBlock3 = withBlock.ColorPrint;
                    withBlock3.IsLimitOn = source.ColorPrint.IsLimitOn;
                    withBlock3.IsPrint = source.ColorPrint.IsPrint;
                    withBlock3.Limit = source.ColorPrint.Limit;
                }
                withBlock.ColorSend.IsSend = source.ColorSend.IsSend;
                {
                    var withBlock4 = withBlock.BoxNumberLimit;
                    withBlock4.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    withBlock4.Limit = source.BoxNumberLimit.Limit;
                    withBlock4.LimitOn = source.BoxNumberLimit.LimitOn;
                    withBlock4.LimitValue = source.BoxNumberLimit.LimitValue;
                }
                // Can't have color and B&W available on App, check all 
                var withBlock5 = withBlock.FunctionLimit;
                // Print, print send and copy share one value: colour on gives "All" whether or not
                // black is on, black only gives "BlackOnly", and neither gives "Off". For example,
                // ColorPrint.IsPrint false with BwPrint.IsPrint true gives "BlackOnly" for all
                // three.
                if (source.ColorPrint.IsPrint & source.BwPrint.IsPrint)
                {
                    // all allowed prints for print, printsend and copy
                    withBlock5.EnableCopy2 = "All";
                    withBlock5.EnablePrintSend2 = "All";
                    withBlock5.EnablePrint2 = "All";
                }
                else if (source.ColorPrint.IsPrint == false & source.BwPrint.IsPrint)
                {
                    // B&W print only
                    withBlock5.EnableCopy2 = "BlackOnly";
                    withBlock5.EnablePrintSend2 = "BlackOnly";
                    withBlock5.EnablePrint2 = "BlackOnly";
                }
                else if (source.ColorPrint.IsPrint & source.BwPrint.IsPrint == false)
                {
                    withBlock5.EnableCopy2 = "All";
                    withBlock5.EnablePrintSend2 = "All";
                    withBlock5.EnablePrint2 = "All";
                }
                else
                {
                    // no print functions allowed
                    withBlock5.EnableCopy2 = "Off";
                    withBlock5.EnablePrintSend2 = "Off";
                    withBlock5.EnablePrint2 = "Off";
                }

                // Scan and fax follow ColorSend alone and are never "Off" here. Without colour
                // send they become "BlackOnly".
                if (source.ColorSend.IsSend)
                {
                    // full colour send allowed
                    withBlock5.EnableFaxSend2 = "All";
                    withBlock5.EnableScan2 = "All";
                }
                else
                {
                    // send black only
                    withBlock5.EnableFaxSend2 = "BlackOnly";
                    withBlock5.EnableScan2 = "BlackOnly";
                }

                // Both custom patterns are disabled for every converted track, whatever dest held
                // before.
                withBlock.CopyCustomPattern.IsEnable = false;
                withBlock.ScanCustomPattern.IsEnable = false;
            }

            return dest;
        }
        /// <summary>
        /// Copies the counter type and count into dest, created when null. ConvertItem always
        /// passes a freshly nulled variable, so it gets a new object each time.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest is null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter();
            }

            {
                var withBlock = dest;
                withBlock.CounterType = source.CounterType;
                withBlock.Count = source.Count;
            }

            return dest;
        }
        /// <summary>
        /// Same pattern for size counters: SizeCode and Count are copied into a reused or new dest.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest is null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter();
            }

            {
                var withBlock = dest;
                withBlock.SizeCode = source.SizeCode;
                withBlock.Count = source.Count;
            }

            return dest;
        }
    }
}
