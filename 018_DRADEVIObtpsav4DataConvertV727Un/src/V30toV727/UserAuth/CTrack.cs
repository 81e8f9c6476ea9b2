/*
 * Converts department records from the older data model into the newer one, either building a
 * fresh collection or overwriting selected entries of an existing one. CreateCollection and
 * MoveCollection both send each record through ConvertItem. ConvertItem rebuilds the setting
 * through ConvertTrackSetting and the five counter lists through ConvertTypeCounter and
 * ConvertSizeCounter. MoveCollection pairs source and destination entries only by their order
 * among flagged entries, not by any key. Every helper takes its destination by ref and creates it
 * when null, writing into the given object otherwise.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V30toV727.Common;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V30toV727.UserAuth
{
    /// <summary>
    /// 部門情報用の変換クラス
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// コレクションの格納
        /// </summary>
        /// <param name="sourceList">作成済みの部門リスト</param>
        /// <returns>部門情報の構成を格納したリスト</returns>
        public static CTrackInfoCollection CreateCollection(v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // Entries are added in source order; a null source entry becomes a null entry here
            // because ConvertItem returns null for it, and a null sourceList makes the foreach
            // throw.
            CTrackInfoCollection list = new CTrackInfoCollection();

            foreach (v3.DataObjectV30.Device.UserAuth.CTrackInfo sourceData in sourceList)
            {
                // Passing null as the destination makes ConvertItem build a new object for each
                // entry.
                list.Add(CTrack.ConvertItem(sourceData, null));
            }

            return list;
        }

        /// <summary>
        /// コレクション汎用
        /// </summary>
        /// <param name="sourceList">移行元リスト</param>
        /// <param name="destList">格納先リスト</param>
        /// <param name="intStartIndex">格納先スタートIndex</param>
        /// <returns>格納件数</returns>
        public static int MoveCollection(v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection sourceList,
                                            ref CTrackInfoCollection destList, int intStartIndex)
        {
            // arrTargetIndex holds the destination indexes that may be overwritten, intTargetCount
            // how many it holds, and intCount how many sources have been converted so far, which
            // is also the return value.
            int[] arrTargetIndex = null;
            int intTargetCount = 0;
            int intCount = 0;

            // Nothing is moved unless at least one destination slot remains from the start index.
            if (intStartIndex <= destList.Count - 1)
            {
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Only destination entries flagged Edited or Added become slots; entries with
                    // any other flag are skipped and left untouched.
                    switch (destList[i].EditFlag)
                    {
                        case CEnumDefine.EEditFlag.Edited:
                        case CEnumDefine.EEditFlag.Added:
                            int[] arrTarget = arrTargetIndex;
                            // The index array grows by one element per match and keeps earlier
                            // indexes; the Math.Min bound always equals the old length, so every
                            // previous index is copied. Example: slots [1,4] plus a match at 6
                            // become [1,4,6].
                            arrTargetIndex = new int[intTargetCount + 1];
                            if (arrTarget != null)
                            {
                                Array.Copy(arrTarget, arrTargetIndex,
                                    Math.Min(intTargetCount + 1, arrTarget.Length));
                            }
                            arrTargetIndex[intTargetCount] = i;
                            intTargetCount += 1;
                            break;
                    }

                }

                // Example: from the start index the destination flags are Added at 0, another flag
                // at 1 and Edited at 2, so the slots are [0,2]; sources flagged Modified, other,
                // Appended, Modified put the first into 0 and the third into 2, the fourth is not
                // moved, and 2 is returned.
                if (intTargetCount > 0)
                {
                    foreach (v3.DataObjectV30.Device.UserAuth.CTrackInfo sourceData in sourceList)
                    {
                        // Stops once every slot has been filled, so any further flagged sources
                        // are left out of this move.
                        if (intCount >= intTargetCount) break;
                        switch (sourceData.EditFlag)
                        {
                            // Only sources flagged Modified or Appended are moved; other sources
                            // neither use a slot nor count toward the result.
                            case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended:

                                //部門情報を変換
                                CTrack.ConvertItem(sourceData, destList[arrTargetIndex[intCount]]);
                                intCount += 1;
                                break;
                        }
                    }
                }
            }
            // The count is at most the number of slots, and 0 when there is no slot or no flagged
            // source.
            return intCount;
        }

        /// <summary>
        /// コレクションの変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>部門情報の構成</returns>
        public static CTrackInfo ConvertItem(v3.DataObjectV30.Device.UserAuth.CTrackInfo source, CTrackInfo dest)
        {
            // A null source gives null and leaves dest untouched; otherwise the given dest, or a
            // new one, is filled and returned.
            if (source == null) return null;
            if (dest == null) dest = new CTrackInfo();

            CTrackSetting oDestTrackSetting = null;
            // The ref variable starts as null, so ConvertTrackSetting always builds a new setting
            // that replaces dest.TrackSetting; source.TrackSetting is read without a null check
            // and must be set.
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref oDestTrackSetting);

            // Without a source counter, dest.TrackCounter keeps whatever it held; with one, a
            // brand new counter replaces it.
            if (source.TrackCounter != null)
            {
                dest.TrackCounter = new CTrackCounter();
                var oCounter = dest.TrackCounter;
                oCounter.TrackID = source.TrackCounter.TrackID;
                oCounter.TrackType = source.TrackCounter.TrackType;
                int count1 = 0;

                // Each of the five lists is rebuilt from empty, with one converted element per
                // source element in the same order, so an empty source list leaves an empty list
                // here.
                oCounter.TotalCounterList = new CTypeCounterCollection();
                for (count1 = 0; count1 <= source.TrackCounter.TotalCounterList.Count - 1; count1++)
                {
                    CTypeCounter oDestCounter = null;
                    oCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[count1], ref oDestCounter));
                }

                oCounter.CopyCounterList = new CTypeCounterCollection();
                for (count1 = 0; count1 <= source.TrackCounter.CopyCounterList.Count - 1; count1++)
                {
                    CTypeCounter oDestCounter = null;
                    oCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[count1], ref oDestCounter));
                }

                oCounter.PrintCounterList = new CTypeCounterCollection();
                for (count1 = 0; count1 <= source.TrackCounter.PrintCounterList.Count - 1; count1++)
                {
                    CTypeCounter oDestCounter = null;
                    oCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[count1], ref oDestCounter));
                }

                oCounter.ScanFaxCounterList = new CTypeCounterCollection();
                for (count1 = 0; count1 <= source.TrackCounter.ScanFaxCounterList.Count - 1; count1++)
                {
                    CTypeCounter oDestCounter = null;
                    oCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[count1], ref oDestCounter));
                }

                oCounter.TotalSizeCounterList = new CSizeCounterCollection();
                for (count1 = 0; count1 <= source.TrackCounter.TotalSizeCounterList.Count - 1; count1++)
                {
                    CSizeCounter oDestCounter = null;
                    oCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[count1], ref oDestCounter));
                }
                
            }

            // The edit flag is translated from the older enum, and the counter-clear request is
            // copied unchanged.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;            
            
            return dest;
        }

        /// <summary>
        /// 部門認証設定情報の変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>部門認証設定情報</returns>
        public static CTrackSetting ConvertTrackSetting(v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting source, ref CTrackSetting dest)
        {
            // dest is created when null; scalar fields are copied, and nested objects such as
            // TotalPrint are written in place, so those must already exist on both dest and
            // source.
            if (dest == null) dest = new CTrackSetting();

            var oDestSetting = dest;
            
            oDestSetting.TrackID = source.TrackID;
            oDestSetting.TrackType = source.TrackType;
            oDestSetting.TrackName = source.TrackName;
            oDestSetting.TrackInfo = source.TrackInfo;
            oDestSetting.EnableTrackPassword = source.EnableTrackPassword;
            oDestSetting.TrackPassword = source.TrackPassword;

            var oDestTotalPrint = oDestSetting.TotalPrint;
            oDestTotalPrint.Limit = source.TotalPrint.Limit;
            oDestTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            var oDestBWPrint = oDestSetting.BwPrint;
            oDestBWPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            oDestBWPrint.IsPrint = source.BwPrint.IsPrint;
            oDestBWPrint.Limit = source.BwPrint.Limit;

            var oDestColorPrint = oDestSetting.ColorPrint;
            oDestColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            oDestColorPrint.IsPrint = source.ColorPrint.IsPrint;
            oDestColorPrint.Limit = source.ColorPrint.Limit;

            var oDestColorSend = oDestSetting.ColorSend;
            oDestColorSend.IsSend = source.ColorSend.IsSend;

            var oDestBoxNumberLimit = oDestSetting.BoxNumberLimit;
            oDestBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            oDestBoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            oDestBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;

            oDestBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
            

            var oDestFunctionLimit = oDestSetting.FunctionLimit;

            // The older model only says whether color and black-and-white printing are allowed.
            // Copy, print-send and print get "All" whenever color is allowed, "BlackOnly" when
            // only black-and-white is allowed, and "Off" when neither is. Example:
            // ColorPrint.IsPrint false with BwPrint.IsPrint true gives "BlackOnly" for all three.
            if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                oDestFunctionLimit.EnableCopy2 = "All";
                oDestFunctionLimit.EnablePrintSend2 = "All";
                oDestFunctionLimit.EnablePrint2 = "All";
            }
            else if (!source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                oDestFunctionLimit.EnableCopy2 = "BlackOnly";
                oDestFunctionLimit.EnablePrintSend2 = "BlackOnly";
                oDestFunctionLimit.EnablePrint2 = "BlackOnly";
            }
            else if (source.ColorPrint.IsPrint && !source.BwPrint.IsPrint)
            {
                oDestFunctionLimit.EnableCopy2 = "All";
                oDestFunctionLimit.EnablePrintSend2 = "All";
                oDestFunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                oDestFunctionLimit.EnableCopy2 = "Off";
                oDestFunctionLimit.EnablePrintSend2 = "Off";
                oDestFunctionLimit.EnablePrint2 = "Off";
            }

            // Fax send and scan are never set to "Off" here: allowed color sending gives "All",
            // and anything else gives "BlackOnly".
            if (source.ColorSend.IsSend)
            {
                oDestFunctionLimit.EnableFaxSend2 = "All";
                oDestFunctionLimit.EnableScan2 = "All";
            }
            else
            {
                oDestFunctionLimit.EnableFaxSend2 = "BlackOnly";
                oDestFunctionLimit.EnableScan2 = "BlackOnly";
            }

            var oDestCopyCustom = oDestSetting.CopyCustomPattern;
            // Both custom patterns are not read from the source and are always switched off.
            oDestCopyCustom.IsEnable = false;

            var oDestScanCustom = oDestSetting.ScanCustomPattern;
            oDestScanCustom.IsEnable = false;

            
            return dest;
        }       

        /// <summary>
        /// カウンタ情報の変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        public static CTypeCounter ConvertTypeCounter(v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            // Copies the counter type and count into dest, creating it when null; the ref lets the
            // caller hold the same instance that it then adds to a list.
            if (dest == null) dest = new CTypeCounter();

            var oDestCounter = dest;
            
            oDestCounter.CounterType = source.CounterType;
            oDestCounter.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// カウンタ情報用主体の変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>カウンタの構成を格納したオブジェクト</returns>
        public static CSizeCounter ConvertSizeCounter(v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source,
                                                ref CSizeCounter dest)
        {
            // Same pattern as ConvertTypeCounter, copying the size code and its count.
            if (dest == null) dest = new CSizeCounter();

            var oDestCounter = dest;
            
            oDestCounter.SizeCode = source.SizeCode;
            oDestCounter.Count = source.Count;

            return dest;
        }
    }
}
