/*
 * Converts V401 track records and their counters into V727 track objects. CreateCollection builds
 * a new list by converting each source item into a new object. MoveCollection instead writes
 * converted source items over existing destination entries that are flagged Modified or Deleted,
 * starting at a given index. ConvertItem does the per-track work: it rebuilds the track setting,
 * rebuilds every counter list when the source has counters, and translates the edit flag.
 * ConvertTrackSetting derives the V727 function-limit strings from the V401 print and send flags,
 * and the two counter helpers copy one counter entry each.
 */
using DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter;
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V401toV727.UserAuth
{
    /// <summary>
    /// トラックコレクション変換クラス
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// トラックコレクション変換
        /// </summary>
        /// <param name="sourceList">変換前のトラックコレクション</param>
        /// <returns>変換後のトラックコレクション</returns>
        public static CTrackInfoCollection CreateCollection(DataObjectV401.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // The source collection must be non-null; an empty one gives an empty new collection.
            CTrackInfoCollection destList = new CTrackInfoCollection();

            foreach (DataObjectV401.Device.UserAuth.CTrackInfo item in sourceList)
            {
                // Passing null makes ConvertItem create a new track; a null source item would be
                // added to the list as null, because ConvertItem returns null for it.
                destList.Add(ConvertItem(item, null));
            }

            return destList;
        }

        /// <summary>
        /// トラックコレクション変換 リスト移行
        /// </summary>
        /// <param name="sourceList">変換前のトラックコレクション</param>
        /// <param name="destList">変換後のトラックコレクション</param>
        /// <param name="intStartIndex">開始インデックス</param>
        /// <returns>変換したトラック数</returns>
        public static int MoveCollection(DataObjectV401.Device.UserAuth.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex)
        {
            // Positions in destList that may be overwritten, kept in ascending order of index.
            int[] indexAry = null;
            int indexAryCount = 0;
            int moveCount = 0;
            int i;

            // A start index past the last position leaves nothing to move.
            if (intStartIndex <= destList.Count - 1)
            {
                // Destination entries from intStartIndex to the end that are flagged Modified or
                // Deleted are collected as slots for overwriting.
                for (i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    DataObjectV727.Device.Common.CEnumDefine.EEditFlag enEditFlag = destList[i].EditFlag;
                    if (enEditFlag == DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified || enEditFlag == DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted)
                    {
                        // The array grows by one element for each hit, keeping earlier entries.
                        // Example: hits at 3 and then 5 give {3} and then {3,5}.
                        int[] tempAry = indexAry;
                        indexAry = new int[indexAryCount + 1];
                        if (tempAry != null)
                        {
                            Array.Copy(tempAry, indexAry, Math.Min(indexAryCount + 1, tempAry.Length));
                        }

                        indexAry[indexAryCount] = i;
                        indexAryCount++;
                    }
                }

                // With no Modified or Deleted slots, no source item is visited and 0 is returned.
                if (indexAryCount > 0)
                {
                    CEnumDefine.EEditFlag enEditFlag;
                    // Source items are walked in collection order, and the walk ends once every
                    // collected slot is filled.
                    foreach (DataObjectV401.Device.UserAuth.CTrackInfo item in sourceList)
                    {
                        if (moveCount >= indexAryCount)
                        {
                            break;
                        }
                        enEditFlag = item.EditFlag;
                        // Only NONE, ADD and TRANSFER items are moved, and each one takes the next
                        // collected slot. Example: slots {3,5} and three eligible items mean the
                        // third item is not moved.
                        if (enEditFlag == CEnumDefine.EEditFlag.Registered
                            || enEditFlag == CEnumDefine.EEditFlag.Appended
                            || enEditFlag == CEnumDefine.EEditFlag.Registered)
                        {
                            // The existing V727 item at the slot is updated in place. Its setting,
                            // its counters when the source has them, and its edit flag are
                            // replaced by the converted source values. The return value is not
                            // needed because dest is non-null.
                            ConvertItem(item, destList[indexAry[moveCount]]);
                            moveCount++;
                        }
                    }
                }
            }

            // The count of overwritten slots, which is at most the number of collected slots and 0
            // when intStartIndex is past the last entry.
            return moveCount;
        }

        /// <summary>
        /// トラックデータ変換
        /// </summary>
        /// <param name="source">変換前のトラック</param>
        /// <param name="dest">変換後のトラック</param>
        /// <returns>変換後のトラック</returns>
        public static CTrackInfo ConvertItem(DataObjectV401.Device.UserAuth.CTrackInfo source, CTrackInfo dest)
        {
            // A null source gives null rather than an empty track.
            if (source == null)
            {
                return null;
            }

            // A supplied dest is reused, which lets MoveCollection overwrite an existing entry.
            if (dest == null)
            {
                dest = new CTrackInfo();
            }

            // Null is passed so the track setting is always a new object, which replaces any
            // setting already on a reused dest.
            CTrackSetting destTrackSetting = null;

            // source.TrackSetting must be non-null, because ConvertTrackSetting reads it without a
            // check.
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref destTrackSetting);

            // Without source counters, dest.TrackCounter is not touched, so a reused dest keeps
            // its old counters.
            if (source.TrackCounter != null)
            {
                dest.TrackCounter = new CTrackCounter();
                int i = 0;

                dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                // Each of the five counter lists is rebuilt from scratch, and each source list
                // must be non-null; an empty source list gives an empty destination list.
                dest.TrackCounter.TotalCounterList = new CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                {
                    // A fresh null reference for each element makes ConvertTypeCounter create a
                    // separate counter object every time.
                    CTypeCounter destType = null;
                    dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref destType));
                }
                dest.TrackCounter.CopyCounterList = new CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                {
                    CTypeCounter destType = null;
                    dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref destType));
                }
                dest.TrackCounter.PrintCounterList = new CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                {
                    CTypeCounter destType = null;
                    dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref destType));
                }
                dest.TrackCounter.ScanFaxCounterList = new CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                {
                    CTypeCounter destType = null;
                    dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref destType));
                }
                dest.TrackCounter.TotalSizeCounterList = new CSizeCounterCollection();
                for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                {
                    // Size counters go through their own converter but follow the same
                    // one-new-object-per-element pattern.
                    CSizeCounter destSize = null;
                    dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref destSize));
                }
            }

            // The V401 edit flag is translated into the V727 enumeration rather than assigned
            // directly.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            // The counter-clear request is copied unchanged.
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// トラック設定変換
        /// </summary>
        /// <param name="source">変換前の設定値</param>
        /// <param name="dest">変換後の設定値</param>
        /// <returns>変換後の設定値</returns>
        public static CTrackSetting ConvertTrackSetting(DataObjectV401.Device.UserAuth.Parameter.CTrackSetting source, ref CTrackSetting dest)
        {
            // A supplied setting is filled in place; its nested limit and pattern parts must
            // already exist.
            if (dest == null)
            {
                dest = new CTrackSetting();
            }

            //トラック設定の変換
            dest.TrackID = source.TrackID;
            // Identity, password and limit fields, including the box number limit values, are
            // copied without conversion.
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
            // Print, print-send and copy all get the same value from the two print flags: colour
            // and black-and-white gives "All", black-and-white only gives "BlackOnly", colour only
            // gives "All", and neither gives "Off". Example: colour false, black-and-white true
            // gives "BlackOnly" for all three.
            if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == true)
            {
                dest.FunctionLimit.EnableCopy2 = "All";
                dest.FunctionLimit.EnablePrintSend2 = "All";
                dest.FunctionLimit.EnablePrint2 = "All";

            }
            else if (source.ColorPrint.IsPrint == false && source.BwPrint.IsPrint == true)
            {
                dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                dest.FunctionLimit.EnablePrint2 = "BlackOnly";
            }
            else if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == false)
            {
                dest.FunctionLimit.EnableCopy2 = "All";
                dest.FunctionLimit.EnablePrintSend2 = "All";
                dest.FunctionLimit.EnablePrint2 = "All";
            }
            else 
            {
                dest.FunctionLimit.EnableCopy2 = "Off";
                dest.FunctionLimit.EnablePrintSend2 = "Off";
                dest.FunctionLimit.EnablePrint2 = "Off";
            }

            // Fax and scan never become "Off" here: without colour send both are "BlackOnly".
            if (source.ColorSend.IsSend == true)
            {
                dest.FunctionLimit.EnableFaxSend2 = "All";
                dest.FunctionLimit.EnableScan2 = "All";
            }
            else
            {
                dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                dest.FunctionLimit.EnableScan2 = "BlackOnly";
            }
            // Both custom patterns are always turned off, whatever the source holds.
            dest.CopyCustomPattern.IsEnable = false;
            dest.ScanCustomPattern.IsEnable = false;

            return dest;
        }

        /// <summary>
        /// タイプ別カウンタ情報設定変換
        /// </summary>
        /// <param name="source">変換前のタイプ別カウンタ情報</param>
        /// <param name="dest">変換後のタイプ別カウンタ情報</param>
        /// <returns>変換後のタイプ別カウンタ情報</returns>
        public static CTypeCounter ConvertTypeCounter(DataObjectV401.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            // Both counter helpers reuse a supplied destination and create one only when the
            // reference is null.
            if (dest == null)
            {
                dest = new CTypeCounter();
            }

            //カウンタ情報設定の変換
            dest.CounterType = source.CounterType;
            // The count is copied as is, with no range check or scaling.
            dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// サイズ別カウンタ情報設定変換
        /// </summary>
        /// <param name="source">変換前のサイズ別カウンタ情報</param>
        /// <param name="dest">変換後のサイズ別カウンタ情報</param>
        /// <returns>変換後のサイズ別カウンタ情報</returns>
        public static CSizeCounter ConvertSizeCounter(DataObjectV401.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            // Works like ConvertTypeCounter, keyed by size code instead of counter type.
            if (dest == null)
            {
                dest = new CSizeCounter();
            }

            //カウンタ情報設定の変換
            dest.SizeCode = source.SizeCode;
            // The count is copied unchanged.
            dest.Count = source.Count;

            return dest;
        }
    }
}
