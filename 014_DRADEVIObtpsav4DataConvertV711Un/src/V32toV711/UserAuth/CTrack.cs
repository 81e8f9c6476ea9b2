/*
 * Converts V32 track records, with their settings and usage counters, into V711 track records.
 * CreateCollection builds a new destination list with one converted item per source item.
 * MoveCollection instead writes source items into existing destination slots whose edit flag is
 * Modified or Deleted. Both go through ConvertItem, which rebuilds the track setting through
 * ConvertTrackSetting and the counter lists through ConvertTypeCounter and ConvertSizeCounter;
 * ConvertTrackSetting also derives the string function limits from the print and send flags.
 */
using System;
using KM = DRADEVIO.bt.psa.v3.DataObjectV32;
using KMN = DRADEVIO.bt.psa.v4.DataObjectV711;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V32toV711.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V32toV711.UserAuth
{
    /// <summary>
    /// Stateless: every member is static and works only on its arguments.
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// [Track]情報一覧のコピー作成
        /// </summary>
        /// <param name="sourceList">コピー元リスト</param>
        /// <returns>コピー先リスト</returns>
        public static KMN.Device.UserAuth.CTrackInfoCollection CreateCollection(KM.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // コピー先
            KMN.Device.UserAuth.CTrackInfoCollection destList = new KMN.Device.UserAuth.CTrackInfoCollection();

            // Each item becomes a fresh object because ConvertItem is given a null dest; a null
            // source item yields a null entry, since ConvertItem returns null for it.
            foreach (KM.Device.UserAuth.CTrackInfo item in sourceList)
            {
                destList.Add(ConvertItem(item, null));
            }

            return destList;
        }

        /// <summary>
        /// [Track]情報一覧をコピー
        /// </summary>
        /// <param name="sourceList">コピー元リスト</param>
        /// <param name="destList">コピー先リスト</param>
        /// <param name="intStartIndex">コピー先開始index</param>
        /// <returns>変換した件数</returns>
        public static int MoveCollection(KM.Device.UserAuth.CTrackInfoCollection sourceList, ref KMN.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // targetIndex collects the destination positions that may be overwritten, count is how
            // many were found, and index counts the source items written, which is also the return
            // value.
            int[] targetIndex = null;
            int count = 0;
            int index = 0;

            // moveList is the same collection object as destList, so writes through it change the
            // caller's list items in place; the ref parameter itself is never reassigned.
            KMN.Device.UserAuth.CTrackInfoCollection moveList = destList;
            // Nothing is moved unless the start index is below Count, so a start index beyond
            // the last element returns 0.
            if (intStartIndex <= moveList.Count - 1)
            {
                // 異音Index取得
                for (int i = intStartIndex; i <= moveList.Count - 1; i++)
                {
                    // Only destination slots flagged Modified or Deleted qualify; slots with any
                    // other flag keep their contents.
                    switch (moveList[i].EditFlag)
                    {
                        case KMN.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case KMN.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            {
                                // The array grows by one on every hit: the old contents are copied
                                // into a new array one longer, and the new position goes at the
                                // end. Example: a five-item list with start index 2 and flags
                                // Modified, Registered, Deleted at positions 2 to 4 gives
                                // targetIndex [2, 4] and count 2.
                                int[] buf = targetIndex;
                                targetIndex = new int[count + 1];
                                if (buf != null)
                                {
                                    Array.Copy(buf, targetIndex, Math.Min(count + 1, buf.Length));
                                }
                                targetIndex[count] = i;
                                count++;

                                break;
                            }
                    }
                }

                // 異音Indexに上書き
                if (count > 0)
                {
                    // Each source entry flagged NoEdit, Add or Modify takes the next collected
                    // slot; once every slot is used the rest are not written. Entries with other
                    // flags are skipped and use up no slot.
                    foreach (KM.Device.UserAuth.CTrackInfo item in sourceList)
                    {
                        if (index >= count)
                        {
                            break;
                        }
                        switch (item.EditFlag)
                        {
                            case KM.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case KM.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case KM.Device.Common.CEnumDefine.EEditFlag.Modified:
                                {
                                    // ConvertItem receives the existing slot object, so it
                                    // overwrites that object in place and its return value can be
                                    // ignored; the slot's EditFlag is then replaced by the one
                                    // mapped from the source. Continuing the example, the first
                                    // two qualifying source items overwrite items 2 and 4 and the
                                    // method returns 2.
                                    ConvertItem(item, moveList[targetIndex[index]]);
                                    index++;
                                    break;
                                }
                        }
                    }
                }
            }

            // The count of slots written is at most the number of qualifying slots, and it is 0
            // when no slot qualified or no source item matched.
            return index;
        }

        /// <summary>
        /// [Track]情報クラスの変換クラス
        /// </summary>
        /// <param name="source">処理前[Track]情報</param>
        /// <param name="dest">処理後[Track]情報</param>
        public static KMN.Device.UserAuth.CTrackInfo ConvertItem(KM.Device.UserAuth.CTrackInfo source, KMN.Device.UserAuth.CTrackInfo dest)
        {
            // A null source gives null and leaves any given dest untouched.
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new KMN.Device.UserAuth.CTrackInfo();
            }

            // A null scratch reference makes ConvertTrackSetting allocate a new setting, so
            // dest.TrackSetting is replaced rather than edited, even when dest is a reused slot.
            KMN.Device.UserAuth.Parameter.CTrackSetting trackSetting = null;
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref trackSetting);

            // Counters are rebuilt only when the source has them; with no source counter, dest
            // keeps whatever TrackCounter it already had. When they are present, a new counter
            // object and five new lists replace the old ones, and each list copies its source list
            // element by element, in order.
            if (source.TrackCounter != null)
            {
                dest.TrackCounter = new KMN.Device.UserAuth.Parameter.CTrackCounter();
                dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                // Total
                int count = 0;
                dest.TrackCounter.TotalCounterList = new KMN.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (count = 0; count <= source.TrackCounter.TotalCounterList.Count - 1; count++)
                {
                    // typeCount is declared inside the loop, so each iteration starts with null
                    // and ConvertTypeCounter allocates a new counter for every element.
                    KMN.Device.UserAuth.Parameter.CTypeCounter typeCount = null;
                    dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[count], ref typeCount));
                }
                // Copy
                dest.TrackCounter.CopyCounterList = new KMN.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (count = 0; count <= source.TrackCounter.CopyCounterList.Count - 1; count++)
                {
                    KMN.Device.UserAuth.Parameter.CTypeCounter typeCount = null;
                    dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[count], ref typeCount));
                }
                // Print
                dest.TrackCounter.PrintCounterList = new KMN.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (count = 0; count <= source.TrackCounter.PrintCounterList.Count - 1; count++)
                {
                    KMN.Device.UserAuth.Parameter.CTypeCounter typeCount = null;
                    dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[count], ref typeCount));
                }
                // Scan/Fax
                dest.TrackCounter.ScanFaxCounterList = new KMN.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (count = 0; count <= source.TrackCounter.ScanFaxCounterList.Count - 1; count++)
                {
                    KMN.Device.UserAuth.Parameter.CTypeCounter typeCount = null;
                    dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[count], ref typeCount));
                }
                // Size
                dest.TrackCounter.TotalSizeCounterList = new KMN.Device.UserAuth.Parameter.CSizeCounterCollection();
                for (count = 0; count <= source.TrackCounter.TotalSizeCounterList.Count - 1; count++)
                {
                    KMN.Device.UserAuth.Parameter.CSizeCounter sizeCount = null;
                    dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[count], ref sizeCount));
                }
            }
            // In MoveCollection this replaces the slot's Modified or Deleted flag with the flag
            // mapped from the source item through CCommon.GetEditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// [Track]設定情報クラスの変換クラス
        /// </summary>
        /// <param name="source">処理前[Track]情報</param>
        /// <param name="dest">処理後[Track]情報</param>
        public static KMN.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(KM.Device.UserAuth.Parameter.CTrackSetting source, ref KMN.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // A null dest gets a new setting; otherwise it is overwritten in place. The limit and
            // flag fields are copied directly, with no ChengeBoolean step.
            if (dest == null)
            {
                dest = new KMN.Device.UserAuth.Parameter.CTrackSetting();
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

            // 機能制限
            if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == true)
            {
                // Copy, print-send and print limits share one value: ColorPrint.IsPrint true gives
                // "All" whatever BwPrint says, only BwPrint.IsPrint true gives "BlackOnly", and
                // neither gives "Off". Example: ColorPrint false and BwPrint true give "BlackOnly"
                // for all three.
                dest.FunctionLimit.EnableCopy2           = "All";
                dest.FunctionLimit.EnablePrintSend2      = "All";
                dest.FunctionLimit.EnablePrint2          = "All";
            }
            else if (source.ColorPrint.IsPrint == false && source.BwPrint.IsPrint == true)
            {
                dest.FunctionLimit.EnableCopy2           = "BlackOnly";
                dest.FunctionLimit.EnablePrintSend2      = "BlackOnly";
                dest.FunctionLimit.EnablePrint2          = "BlackOnly";
            }
            else if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == false)
            {
                dest.FunctionLimit.EnableCopy2           = "All";
                dest.FunctionLimit.EnablePrintSend2      = "All";
                dest.FunctionLimit.EnablePrint2          = "All";
            }
            else
            {
                dest.FunctionLimit.EnableCopy2           = "Off";
                dest.FunctionLimit.EnablePrintSend2      = "Off";
                dest.FunctionLimit.EnablePrint2          = "Off";
            }
            // Fax send and scan depend only on ColorSend.IsSend and are never "Off" here: true
            // gives "All" and false gives "BlackOnly".
            if (source.ColorSend.IsSend == true)
            {
                dest.FunctionLimit.EnableFaxSend2 = "All";
                dest.FunctionLimit.EnableScan2    = "All";
            }
            else
            {
                dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                dest.FunctionLimit.EnableScan2    = "BlackOnly";
            }

            // カスタムパターン
            dest.CopyCustomPattern.IsEnable = false;
            // Both custom patterns are switched off on every conversion, whatever dest held
            // before.
            dest.ScanCustomPattern.IsEnable = false;

            return dest;
        }

        /// <summary>
        /// [TypeCounter]情報一覧の変換クラス
        /// </summary>
        /// <param name="source">処理前[TypeCounter]情報</param>
        /// <param name="dest">処理後[TypeCounter]情報</param>
        public static KMN.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(KM.Device.UserAuth.Parameter.CTypeCounter source, ref KMN.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Copies the counter type and count into a new or given object; size counters below
            // follow the same null-or-reuse pattern.
            if (dest == null)
            {
                dest = new KMN.Device.UserAuth.Parameter.CTypeCounter();
            }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// [SizeCounter]情報一覧の変換クラス
        /// </summary>
        /// <param name="source">処理前[SizeCounter]情報</param>
        /// <param name="dest">処理後[SizeCounter]情報</param>
        public static KMN.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(KM.Device.UserAuth.Parameter.CSizeCounter source, ref KMN.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // A null dest gets a new size counter; otherwise the given one is overwritten in
            // place.
            if (dest == null)
            {
                dest = new KMN.Device.UserAuth.Parameter.CSizeCounter();
            }

            dest.SizeCode = source.SizeCode;
            dest.Count    = source.Count;

            return dest;
        }
    }
}
