/*
 * Converts track records from the V34 data objects into the V77 ones. CreateCollection builds a
 * new list with one converted entry per source item. MoveCollection instead writes into existing
 * destination entries flagged Appended or Modified, pairing them in order with the source entries
 * that are not Deleted. ConvertItem builds a fresh track setting through ConvertTrackSetting,
 * rebuilds the counter object and its five counter lists through ConvertTypeCounter and
 * ConvertSizeCounter, and maps the edit flag through CCommon.GetEditFlag. ConvertTrackSetting also
 * derives the string function modes "All", "BlackOnly" and "Off" from the print and send flags.
 */
using System;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common;

using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V34toV77.Common;

using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V34toV77.UserAuth
{
    public class CTrack
    {
        /// <summary>
        /// Every source item goes through ConvertItem with no destination, so each result is a new
        /// object. A null source item comes back as null and is added as such.
        /// </summary>
        public static CTrackInfoCollection CreateCollection(DataObjectV34.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            CTrackInfoCollection oList = new CTrackInfoCollection();

            foreach (DataObjectV34.Device.UserAuth.CTrackInfo item in sourceList)
            {
                oList.Add(ConvertItem(item, null));
            }

            return oList;
        }

        /// <summary>
        /// Returns how many destination entries were overwritten in place; destList itself is never
        /// reassigned. Example: with five destination entries, intStartIndex 2, and entries 2 and 4
        /// Appended or Modified, indexes is {2, 4}. A source of Deleted A, then B, C, D puts B into
        /// entry 2 and C into entry 4, stops before D and returns 2.
        /// </summary>
        public static int MoveCollection(DataObjectV34.Device.UserAuth.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex)
        {

            // 追加・修正対象のデータの要素番号を取得。
            int[] indexes = null;
            // Number of pending slots found, which is also the length of indexes.
            int count = 0;
            int copyCount = 0;

            // The scan runs only when intStartIndex is at or below the last index. Starting past
            // the last entry converts nothing and returns 0.
            if (intStartIndex <= destList.Count - 1)
            {
                // Only entries from intStartIndex on are scanned; earlier ones are left as they
                // are.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case CEnumDefine.EEditFlag.Appended:
                        case CEnumDefine.EEditFlag.Modified:
                            // indexes grows by one slot per match and stays null when nothing
                            // matches, which the count > 0 check below guards against.
                            Array.Resize(ref indexes, count + 1);
                            indexes[count] = i;
                            count++;
                            break;

                        default:
                            break;
                    }
                }

                // 編集した設定値が反映されているデータの件数分ループ
                if (count > 0)
                {
                    // Source entries pair with pending destination slots by position. The Nth
                    // non-deleted source entry fills the Nth Add/Edit slot, and the move stops
                    // once every slot is filled.
                    foreach (DataObjectV34.Device.UserAuth.CTrackInfo item in sourceList)
                    {
                        if (copyCount >= count)
                            break;
                        switch (item.EditFlag)
                        {
                            // A Deleted source entry is skipped without using up a slot, so the
                            // next source entry still pairs with the next unfilled slot.
                            case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                //変換しない
                                break;
                            default:
                                // With a non-null destination, ConvertItem fills that same object
                                // and returns it, so the return value is not needed here.
                                ConvertItem(item, destList[indexes[copyCount]]);
                                copyCount++;
                                break;
                        }
                    }
                }
            }

            // This can be smaller than the number of pending slots when the source runs out of
            // non-deleted entries; the unfilled slots keep their old values.
            return copyCount;
        }

        /// <summary>
        /// Returns null for a null source. A null dest gets a new object; a given dest is filled
        /// and returned as the same instance.
        /// </summary>
        public static CTrackInfo ConvertItem(DataObjectV34.Device.UserAuth.CTrackInfo source, CTrackInfo dest)
        {
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new CTrackInfo();
            }

            // Passing null makes ConvertTrackSetting build a new setting, which replaces whatever
            // dest.TrackSetting held.
            CTrackSetting tmp_CTrackSetting = null;
            dest.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, ref tmp_CTrackSetting);

            // Without a source counter, dest keeps its current TrackCounter untouched.
            if (source.TrackCounter != null)
            {

                // A new counter replaces any old one, so the lists below are rebuilt from the
                // source rather than merged.
                dest.TrackCounter = new CTrackCounter();

                var trackCounter = dest.TrackCounter;
                trackCounter.TrackID = source.TrackCounter.TrackID;
                trackCounter.TrackType = source.TrackCounter.TrackType;
                
                // TotalCounterList
                trackCounter.TotalCounterList = new CTypeCounterCollection();

                // An empty list gives -1 here, and the loop does not run.
                var loopTo = source.TrackCounter.TotalCounterList.Count - 1;
                for (int i = 0; i <= loopTo; i++)
                {
                    // Reset to null on each pass so every entry gets its own new CTypeCounter
                    // instead of refilling the previous one.
                    CTypeCounter tmpCounter = null;
                    trackCounter.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref tmpCounter));
                }
                
                // CopyCounterList
                trackCounter.CopyCounterList = new CTypeCounterCollection();

                var loopTo1 = source.TrackCounter.CopyCounterList.Count - 1;
                for (int i = 0; i <= loopTo1; i++)
                {
                    CTypeCounter tmpCounter = null;
                    trackCounter.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref tmpCounter));
                }
                
                // PrintCounterList
                trackCounter.PrintCounterList = new CTypeCounterCollection();

                var loopTo2 = source.TrackCounter.PrintCounterList.Count - 1;
                for (int i = 0; i <= loopTo2; i++)
                {
                    CTypeCounter tmpCounter = null;
                    trackCounter.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref tmpCounter));
                }

                // ScanFaxCounterList
                trackCounter.ScanFaxCounterList = new CTypeCounterCollection();

                var loopTo3 = source.TrackCounter.ScanFaxCounterList.Count - 1;
                for (int i = 0; i <= loopTo3; i++)
                {
                    CTypeCounter tmpCounter = null;
                    trackCounter.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref tmpCounter));
                }
                
                // TotalSizeCounterList
                trackCounter.TotalSizeCounterList = new CSizeCounterCollection();

                // Size counters are kept by size code rather than counter type, and go through
                // ConvertSizeCounter.
                var loopTo4 = source.TrackCounter.TotalSizeCounterList.Count - 1;
                for (int i = 0; i <= loopTo4; i++)
                {
                    CSizeCounter tmpCounter = null;
                    trackCounter.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref tmpCounter));
                }
            }
            
            // The source edit flag is mapped to the destination enum type, since the two versions
            // use separate enums.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }
        
        /// <summary>
        /// Copies the identity, password and limit fields, then derives the function modes. The
        /// limit, send and function-limit parts are taken from dest and written into rather than
        /// replaced, so dest must already carry them.
        /// </summary>
        public static CTrackSetting ConvertTrackSetting(DataObjectV34.Device.UserAuth.Parameter.CTrackSetting source, ref CTrackSetting dest)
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

            var totalPrint = dest.TotalPrint;
            totalPrint.Limit = source.TotalPrint.Limit;
            totalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            var bwPrint = dest.BwPrint;
            bwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            bwPrint.IsPrint = source.BwPrint.IsPrint;
            bwPrint.Limit = source.BwPrint.Limit;

            var colorPrint = dest.ColorPrint;
            colorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            colorPrint.IsPrint = source.ColorPrint.IsPrint;
            colorPrint.Limit = source.ColorPrint.Limit;
            
            dest.ColorSend.IsSend = source.ColorSend.IsSend;

            var boxNumberLimit = dest.BoxNumberLimit;
            boxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            boxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            boxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            boxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            // Print modes depend on both print flags. Colour on gives "All" whatever the
            // black-and-white flag says, black-and-white alone gives "BlackOnly", and both off
            // give "Off". Example: ColorPrint.IsPrint false with BwPrint.IsPrint true sets copy,
            // print-send and print to "BlackOnly".
            CFunctionLimit tmp_FunctionLimit = dest.FunctionLimit;

            // Color
            if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                // カラー印刷ON、かつ、白黒印刷ON⇒All
                tmp_FunctionLimit.EnableCopy2 = "All";
                tmp_FunctionLimit.EnablePrintSend2 = "All";
                tmp_FunctionLimit.EnablePrint2 = "All";
            }
            else if (!source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                // カラー印刷OFF、かつ、白黒印刷ON⇒BlackOnly
                tmp_FunctionLimit.EnableCopy2 = "BlackOnly";
                tmp_FunctionLimit.EnablePrintSend2 = "BlackOnly";
                tmp_FunctionLimit.EnablePrint2 = "BlackOnly";
            }
            else if (source.ColorPrint.IsPrint && !source.BwPrint.IsPrint)
            {
                // カラー印刷ON、かつ、白黒印刷OFF⇒All
                tmp_FunctionLimit.EnableCopy2 = "All";
                tmp_FunctionLimit.EnablePrintSend2 = "All";
                tmp_FunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                // カラー印刷OFF、かつ、白黒印刷OFF⇒Off
                tmp_FunctionLimit.EnableCopy2 = "Off";
                tmp_FunctionLimit.EnablePrintSend2 = "Off";
                tmp_FunctionLimit.EnablePrint2 = "Off";
            }

            // Fax/スキャン送信
            if (source.ColorSend.IsSend)
            {
                // カラー送信ON⇒All
                tmp_FunctionLimit.EnableFaxSend2 = "All";
                // Fax send and scan only ever become "All" or "BlackOnly" here; there is no "Off"
                // case, and the colour send flag alone decides which.
                tmp_FunctionLimit.EnableScan2 = "All";
            }
            else
            {
                // カラー送信OFF⇒BlackOnly
                tmp_FunctionLimit.EnableFaxSend2 = "BlackOnly";
                tmp_FunctionLimit.EnableScan2 = "BlackOnly";
            }

            // CopyCustomPattern, ScanCustomPattern
            dest.CopyCustomPattern.IsEnable = false;
            // Like the copy pattern above, the scan pattern is turned off for every converted
            // setting, whatever the source holds.
            dest.ScanCustomPattern.IsEnable = false;

            return dest;
        }
        
        /// <summary>
        /// Copies the counter type and count into dest, creating it when null; the same instance is
        /// returned and also set through the ref.
        /// </summary>
        public static CTypeCounter ConvertTypeCounter(DataObjectV34.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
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
        /// Copies the size code and count, with the same create-or-reuse handling of dest as
        /// ConvertTypeCounter.
        /// </summary>
        public static CSizeCounter ConvertSizeCounter(DataObjectV34.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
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
