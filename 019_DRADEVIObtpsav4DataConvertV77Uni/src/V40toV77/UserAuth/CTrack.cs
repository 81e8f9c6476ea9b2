/*
 * Converts track records from the V40 user-authentication model into the V77 model.
 * CreateCollection builds a new list with one freshly converted entry per source entry.
 * MoveCollection instead writes into an existing list: it collects the indices of destination
 * slots flagged Modified or Deleted from a start index on, fills them in order from source entries
 * flagged Registered, Deleted or Appended, and returns how many slots it wrote. ConvertItem does
 * the per-entry work. It builds a new setting through ConvertTrackSetting, rebuilds every counter
 * list through ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag through
 * CCommon.GetEditFlag.
 */
using System;

using V40UserAuth = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth;
using V40Parameter = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter;
using V40Common = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common;

using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter;
using CCommon = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.Common.CCommon;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.UserAuth
{
    /// <summary>
    /// コレクションデータ移送用クラス
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// CTrackInfoCollection生成関数
        /// </summary>
        /// <param name="sourceList">今回分</param>
        /// <returns>CTrackInfoCollection</returns>
        public static CTrackInfoCollection CreateCollection(V40UserAuth.CTrackInfoCollection sourceList)
        {
            // A new list is returned on every call and the source list is only read; a null source
            // entry adds a null element, because ConvertItem returns null for it.
            CTrackInfoCollection destList = new CTrackInfoCollection();

            foreach (V40UserAuth.CTrackInfo data in sourceList)
            {
                // Passing null as the destination makes ConvertItem allocate a new CTrackInfo, so
                // no two converted entries share an object.
                destList.Add(ConvertItem(data, null));
            }

            return destList;
        }

        /// <summary>
        /// 上書きデータ作成関数
        /// </summary>
        /// <param name="sourceList">今回分</param>
        /// <param name="destList">データ一式</param>
        /// <param name="intStartIndex">途中から上書きする為の開始位置</param>
        /// <returns>M3251-02用カウンターオーバーフローフローチェック用: 処理されたデータ数 by2014.11.29</returns>
        public static int MoveCollection(V40UserAuth.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex)
        {
            // Holds the destination indices that may be overwritten, in ascending order; it grows
            // by one element per match, so NeedMoveCount always equals its length.
            int[] NeedMoveFlags = null;
            int NeedMoveCount = 0;
            // Counts slots written so far; it is also the position in NeedMoveFlags of the next
            // slot to fill, and it becomes the return value.
            int moveCount = 0;

            // Nothing is scanned or overwritten unless intStartIndex is below Count.
            // For example, with Count 5, start index 4 proceeds but start index 5 returns 0.
            if (intStartIndex <= (destList.Count - 1))
            {
                // Step1.1: とにかく移送が必要なアイテムがあるかどうかチェックして 確認します。
                for (int intLoop = intStartIndex; intLoop <= (destList.Count - 1); intLoop++)
                {
                    // Only the destination's own V77 edit flag decides whether a slot may be
                    // overwritten; slots before intStartIndex are never considered.
                    CEnumDefine.EEditFlag createFlag = destList[intLoop].EditFlag;

                    if ((createFlag == CEnumDefine.EEditFlag.Modified)
                        || (createFlag == CEnumDefine.EEditFlag.Deleted))
                    {
                        // Grows the index array by one: the old array is copied whole into a new
                        // one of length NeedMoveCount + 1, since the Math.Min value always equals
                        // the old length. Example: with start index 0 and slots 1 and 3 flagged,
                        // the array goes from {1} to {1, 3} and NeedMoveCount becomes 2.
                        int[] dimResult2 = NeedMoveFlags;
                        NeedMoveFlags = new int[NeedMoveCount + 1];
                        if (dimResult2 != null)
                            Array.Copy(dimResult2, NeedMoveFlags, Math.Min(NeedMoveCount + 1, dimResult2.Length));
                        NeedMoveFlags[NeedMoveCount] = intLoop;
                        NeedMoveCount = NeedMoveCount + 1;
                    }
                }

                // Step1.2: もし移送が必要であれば 情報。
                if (NeedMoveCount > 0)
                {
                    // Step2: 移送が必要なアイテムがあるので移送を継続します。
                    foreach (V40UserAuth.CTrackInfo data in sourceList)
                    {
                        // Stopping before the flag check means no further source entries are read
                        // once every flagged slot has been filled.
                        if (moveCount >= NeedMoveCount)
                            break;
                        // The source flag is tested against the V40 enum, a separate type from the
                        // V77 enum tested on the destination. Example: flagged slots {1, 3} and
                        // source flags Appended, some other flag, Registered send source 0 to slot
                        // 1 and source 2 to slot 3, skip source 1, and return 2. With fewer
                        // qualifying sources than slots, the remaining flagged slots keep their
                        // old contents.
                        V40Common.CEnumDefine.EEditFlag src = data.EditFlag;
                        if ((src == V40Common.CEnumDefine.EEditFlag.Registered)
                            || (src == V40Common.CEnumDefine.EEditFlag.Deleted)
                            || (src == V40Common.CEnumDefine.EEditFlag.Appended))
                        {
                            // The n-th qualifying source entry overwrites the n-th flagged slot in
                            // place. The move stops once every flagged slot is filled.
                            ConvertItem(data, destList[NeedMoveFlags[moveCount]]);
                            moveCount++;
                        }
                    }
                }
            }
            // M3251-02用 カウンターオーバーフローフローチェック用: 処理件数返却
            return moveCount;
        }


        /// <summary>
        /// CTrackInfo移送関数
        /// </summary>
        /// <param name="source">移送元</param>
        /// <param name="dest">移送先</param>
        /// <returns></returns>
        public static CTrackInfo ConvertItem(V40UserAuth.CTrackInfo source, CTrackInfo dest)
        {
            // A null source returns null before any destination is created or touched.
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new CTrackInfo();
            }

            // Because this local is always null, ConvertTrackSetting allocates a new
            // CTrackSetting, and the assignment replaces whatever setting the destination held
            // instead of updating it in place.
            CTrackSetting sourceSetting = null;
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref sourceSetting);


            // With no source counter the destination's TrackCounter is not assigned, so an entry
            // overwritten by MoveCollection keeps its previous counters.
            if (source.TrackCounter != null)
            {
                // A new counter object is built each time, so previous counter lists are dropped
                // rather than merged.
                dest.TrackCounter = new CTrackCounter();
                CTrackCounter destTrackCounter = dest.TrackCounter;

                destTrackCounter.TrackID = source.TrackCounter.TrackID;
                destTrackCounter.TrackType = source.TrackCounter.TrackType;

                int intLoop = 0;

                // Each of the five lists is rebuilt in source order with a new object per element,
                // because destCounter is reset to null before every call; the source lists must be
                // non-null, since their Count is read.
                destTrackCounter.TotalCounterList =
                    new CTypeCounterCollection();
                for (intLoop = 0; intLoop <= (source.TrackCounter.TotalCounterList.Count - 1);
                    intLoop++)
                {
                    CTypeCounter destCounter = null;
                    destTrackCounter.TotalCounterList.Add(
                        ConvertTypeCounter(source.TrackCounter.TotalCounterList[intLoop],
                        ref destCounter));
                }

                destTrackCounter.CopyCounterList =
                new CTypeCounterCollection();
                for (intLoop = 0; intLoop <= (source.TrackCounter.CopyCounterList.Count - 1);
                    intLoop++)
                {
                    CTypeCounter destCounter = null;
                    destTrackCounter.CopyCounterList.Add(
                        ConvertTypeCounter(source.TrackCounter.CopyCounterList[intLoop],
                        ref destCounter));
                }

                destTrackCounter.PrintCounterList =
                new CTypeCounterCollection();
                for (intLoop = 0; intLoop <= (source.TrackCounter.PrintCounterList.Count - 1);
                    intLoop++)
                {
                    CTypeCounter destCounter = null;
                    destTrackCounter.PrintCounterList.Add(
                        ConvertTypeCounter(source.TrackCounter.PrintCounterList[intLoop],
                        ref destCounter));
                }
                destTrackCounter.ScanFaxCounterList =
                new CTypeCounterCollection();
                for (intLoop = 0; intLoop <= (source.TrackCounter.ScanFaxCounterList.Count - 1);
                    intLoop++)
                {
                    CTypeCounter destCounter = null;
                    destTrackCounter.ScanFaxCounterList.Add(
                        ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intLoop],
                        ref destCounter));
                }

                destTrackCounter.TotalSizeCounterList =
                new CSizeCounterCollection();
                for (intLoop = 0; intLoop <= (source.TrackCounter.TotalSizeCounterList.Count - 1);
                    intLoop++)
                {
                    CSizeCounter destCounter = null;
                    destTrackCounter.TotalSizeCounterList.Add(
                        ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intLoop],
                        ref destCounter));
                }
            }

            // The V40 edit flag is translated to the V77 enum by CCommon.GetEditFlag; this is the
            // EditFlag property that MoveCollection checks on destination slots.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// CTrackSetting移送関数
        /// </summary>
        /// <param name="source">移送元</param>
        /// <param name="dest">移送先</param>
        /// <returns></returns>
        public static CTrackSetting ConvertTrackSetting(V40Parameter.CTrackSetting source, ref CTrackSetting dest)
        {
            // Scalar values are copied onto the destination, while nested parts such as
            // TotalPrint, BwPrint, ColorSend, BoxNumberLimit and FunctionLimit are written into
            // objects the destination already holds, so a newly constructed CTrackSetting must
            // supply them and the source must have its matching parts.
            if (dest == null)
            {
                dest = new CTrackSetting();
            }

            CTrackSetting destTrack = dest;
            destTrack.TrackID = source.TrackID;
            destTrack.TrackType = source.TrackType;
            destTrack.TrackName = source.TrackName;
            destTrack.TrackInfo = source.TrackInfo;
            destTrack.EnableTrackPassword = source.EnableTrackPassword;
            destTrack.TrackPassword = source.TrackPassword;

            CTotalPrint destTotal = destTrack.TotalPrint;
            destTotal.Limit = source.TotalPrint.Limit;
            destTotal.IsLimitOn = source.TotalPrint.IsLimitOn;

            CBwPrint destBW = destTrack.BwPrint;
            destBW.IsLimitOn = source.BwPrint.IsLimitOn;
            destBW.IsPrint = source.BwPrint.IsPrint;
            destBW.Limit = source.BwPrint.Limit;

            CColorPrint destColor = destTrack.ColorPrint;
            destColor.IsLimitOn = source.ColorPrint.IsLimitOn;
            destColor.IsPrint = source.ColorPrint.IsPrint;
            destColor.Limit = source.ColorPrint.Limit;

            destTrack.ColorSend.IsSend = source.ColorSend.IsSend;

            CTrackBoxLimit destBoxLimit = destTrack.BoxNumberLimit;
            destBoxLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            destBoxLimit.Limit = source.BoxNumberLimit.Limit;
            destBoxLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            destBoxLimit.LimitValue = source.BoxNumberLimit.LimitValue;
            // The V77 copy, print-send and print permissions are derived from the two V40 print
            // switches: both on, or color only, gives All; black-and-white only gives BlackOnly;
            // neither gives Off. Example: ColorPrint.IsPrint true and BwPrint.IsPrint false yields
            // All for all three.
            CFunctionLimit destFunctionLimit = destTrack.FunctionLimit;

            // カラー、モノクロ印刷
            if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == true)
            {
                destFunctionLimit.EnableCopy2 = "All";
                destFunctionLimit.EnablePrintSend2 = "All";
                destFunctionLimit.EnablePrint2 = "All";
            }
            // モノクロのみ印刷
            else if (source.ColorPrint.IsPrint == false && source.BwPrint.IsPrint == true)
            {
                destFunctionLimit.EnableCopy2 = "BlackOnly";
                destFunctionLimit.EnablePrintSend2 = "BlackOnly";
                destFunctionLimit.EnablePrint2 = "BlackOnly";
            }
            // カラー印刷、モノクロ禁止
            else if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == false)
            {
                destFunctionLimit.EnableCopy2 = "All";
                destFunctionLimit.EnablePrintSend2 = "All";
                destFunctionLimit.EnablePrint2 = "All";
            }
            // カラー、モノクロ禁止
            else
            {
                destFunctionLimit.EnableCopy2 = "Off";
                destFunctionLimit.EnablePrintSend2 = "Off";
                destFunctionLimit.EnablePrint2 = "Off";
            }

            // カラー又はモノクロ送信可
            if (source.ColorSend.IsSend == true)
            {
                // Sending maps only to All or BlackOnly; a false ColorSend.IsSend never produces
                // Off for fax send or scan.
                destFunctionLimit.EnableFaxSend2 = "All";
                destFunctionLimit.EnableScan2 = "All";
            }
            // モノクロのみ送信可
            else
            {
                destFunctionLimit.EnableFaxSend2 = "BlackOnly";
                destFunctionLimit.EnableScan2 = "BlackOnly";
            }

            // Custom copy and scan patterns are switched off whatever the source holds.
            destTrack.CopyCustomPattern.IsEnable = false;
            destTrack.ScanCustomPattern.IsEnable = false;

            return dest;
        }


        /// <summary>
        /// CTypeCounter移送関数
        /// </summary>
        /// <param name="source">移送元</param>
        /// <param name="dest">移送先</param>
        /// <returns></returns>
        public static CTypeCounter ConvertTypeCounter(V40Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            // A null ref argument receives a new counter; only CounterType and Count are copied,
            // and the same object is returned. ConvertItem always passes null, so each list
            // element is a new object.
            if (dest == null)
            {
                dest = new CTypeCounter();
            }

            CTypeCounter destType = dest;
            destType.CounterType = source.CounterType;
            destType.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// CSizeCounter移送関数
        /// </summary>
        /// <param name="source">移送元</param>
        /// <param name="dest">移送先</param>
        /// <returns></returns>
        public static CSizeCounter ConvertSizeCounter(V40Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            // Same pattern as ConvertTypeCounter, copying SizeCode and Count into a new or
            // supplied size counter.
            if (dest == null)
            {
                dest = new CSizeCounter();
            }

            CSizeCounter destType = dest;
            destType.SizeCode = source.SizeCode;
            destType.Count = source.Count;

            return dest;
        }
    }
}
