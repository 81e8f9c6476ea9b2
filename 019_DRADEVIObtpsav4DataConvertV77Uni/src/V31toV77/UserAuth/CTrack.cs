/*
 * Converts tracking information from the V31 model into the V77 model. CreateCollection builds a
 * new collection by converting every source item. MoveCollection instead overwrites destination
 * items marked Modified with source items marked Registered or Appended, pairing them in order.
 * ConvertItem copies one item and delegates to ConvertTrackSetting and the counter helpers, each
 * of which fills a passed-in object or creates one when it is null. ConvertTrackSetting also
 * derives the newer string function limits from the old color, black-and-white and color-send
 * flags.
 */
#region Using Directives

using System;
using NEWDATA = DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;
using OLDDATA = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth;
using NEWCOMMON = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common;
using OLDCOMMON = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common;
using COMMON = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V31toV77.Common;

#endregion

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V31toV77.UserAuth
{
    /// <summary>
    /// COMMON-認証設定情報
    /// </summary>
    public class CTrack
    {
        #region Public Static 関数

        /// <summary>
        /// コレクション作成
        /// </summary>
        /// <param name="sourceList">変換元コレクションデータ</param>
        /// <returns>変換コレクションデータ(Ver.4.0以上)</returns>
        public static NEWDATA.CTrackInfoCollection CreateCollection(
            OLDDATA.CTrackInfoCollection sourceList)
        {
            // Each item is converted into a new object because ConvertItem receives a null dest. A
            // null source item yields null, and that null is added to the collection.
            NEWDATA.CTrackInfoCollection dest = new NEWDATA.CTrackInfoCollection();

            foreach (OLDDATA.CTrackInfo objItem in sourceList)
            {
                dest.Add(ConvertItem(objItem, null));
            }

            return dest;
        }

        /// <summary>
        /// コレクション変換。
        /// </summary>
        /// <param name="sourceList">変換元コレクションデータ</param>
        /// <param name="destList">変換先コレクションデータ</param>
        /// <param name="intStartIndex">変換先の同期開始位置</param>
        /// <returns>変換元の同期処理数</returns>
        public static int MoveCollection(
            OLDDATA.CTrackInfoCollection sourceList, ref NEWDATA.CTrackInfoCollection destList, int intStartIndex)
        {
            // aryConvertIndex collects destination positions to overwrite and grows by one slot
            // per match; i counts those positions. j counts the source items written and is
            // returned.
            int[] aryConvertIndex = null;
            int i = 0;
            int j = 0;
            NEWDATA.CTrackInfoCollection destCollection = destList;
            int intDestCount;
            NEWDATA.CTrackInfo destItem;

            // 同期変換対象抽出。
            if (intStartIndex <= destCollection.Count - 1)
            {
                for (intDestCount = intStartIndex; intDestCount <= (destCollection.Count - 1); intDestCount++)
                {
                    destItem = destCollection[intDestCount];
                    switch (destItem.EditFlag)
                    {
                        // Only destination items flagged Modified are chosen for overwriting;
                        // items with any other flag keep their content.
                        case NEWCOMMON.CEnumDefine.EEditFlag.Modified:
                            Array.Resize(ref aryConvertIndex, i + 1);
                            aryConvertIndex[i] = intDestCount;
                            i++;
                            break;
                    }
                }

                // 変換対象の同期処理
                if (i > 0)
                {
                    // Source items are paired with the recorded positions in source order.
                    // Example: the destination has 5 items, the start index is 2, and items 2 and
                    // 4 are Modified, giving positions [2, 4]. With three Registered or Appended
                    // source items, the first two overwrite dest[2] and dest[4], the third is
                    // skipped, and 2 is returned.
                    foreach (OLDDATA.CTrackInfo objItem in sourceList)
                    {
                        switch (objItem.EditFlag)
                        {
                            case OLDCOMMON.CEnumDefine.EEditFlag.Registered:
                            case OLDCOMMON.CEnumDefine.EEditFlag.Appended:
                                // If there are more matching source items than recorded dest
                                // positions, the extra source items are not written here.
                                if (j >= i)
                                {
                                    // This break exits only the switch, so the loop continues but
                                    // writes nothing further.
                                    break;
                                }
                                // ConvertItem reuses the destination object, so its EditFlag is
                                // replaced by the source item's mapped flag and no longer reads
                                // Modified.
                                ConvertItem(objItem, destCollection[aryConvertIndex[j]]);
                                j++;
                                break;
                        }
                    }
                }
            }

            return j;
        }

        /// <summary>
        /// 部品オブジェクト変換。
        /// </summary>
        /// <param name="source">変換元アイテムデータ(Ver.3.1以上)</param>
        /// <param name="dest">変換したデータ</param>
        /// <returns>変換アイテムデータ(Ver.4.0以上)</returns>
        public static NEWDATA.CTrackInfo ConvertItem(
            OLDDATA.CTrackInfo source, NEWDATA.CTrackInfo dest)
        {
            // Left null so that ConvertTrackSetting creates a new setting, which then replaces
            // dest.TrackSetting instead of filling the existing one.
            NEWDATA.Parameter.CTrackSetting objTrackSetting = null;

            // インスタンス確認処理　必要
            if (source == null)
            {
                // A null source returns null without creating or changing dest.
                return null;
            }
            if (dest == null)
            {
                dest = new NEWDATA.CTrackInfo();
            }

            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref objTrackSetting);

            // TrackCounter
            if (source.TrackCounter != null)
            {
                // A new counter object and new lists are built here, which discards any counters
                // that a reused dest held.
                dest.TrackCounter = new NEWDATA.Parameter.CTrackCounter();

                // ひとつずつ入れて行く
                NEWDATA.Parameter.CTrackCounter destT = dest.TrackCounter;
                destT.TrackID = source.TrackCounter.TrackID;
                destT.TrackType = source.TrackCounter.TrackType;
                int intWIPCount = 0;
                destT.TotalCounterList = new NEWDATA.Parameter.CTypeCounterCollection();
                for (intWIPCount = 0; intWIPCount <= (source.TrackCounter.TotalCounterList.Count - 1); intWIPCount++)
                {
                    // Declared as null inside the loop so each entry is a new CTypeCounter. A
                    // variable shared across iterations would be refilled by ConvertTypeCounter,
                    // and the same instance would be added repeatedly.
                    NEWDATA.Parameter.CTypeCounter objTypeCounter = null;

                    destT.TotalCounterList.Add(ConvertTypeCounter(
                        source.TrackCounter.TotalCounterList[intWIPCount]
                        , ref objTypeCounter));
                }
                destT.CopyCounterList = new NEWDATA.Parameter.CTypeCounterCollection();
                for (intWIPCount = 0; intWIPCount <= (source.TrackCounter.CopyCounterList.Count - 1); intWIPCount++)
                {
                    NEWDATA.Parameter.CTypeCounter objTypeCounter = null;

                    destT.CopyCounterList.Add(ConvertTypeCounter(
                        source.TrackCounter.CopyCounterList[intWIPCount]
                        , ref objTypeCounter));
                }
                destT.PrintCounterList = new NEWDATA.Parameter.CTypeCounterCollection();
                for (intWIPCount = 0; intWIPCount <= (source.TrackCounter.PrintCounterList.Count - 1); intWIPCount++)
                {
                    NEWDATA.Parameter.CTypeCounter objTypeCounter = null;

                    destT.PrintCounterList.Add(ConvertTypeCounter(
                        source.TrackCounter.PrintCounterList[intWIPCount]
                        , ref objTypeCounter));
                }
                destT.ScanFaxCounterList = new NEWDATA.Parameter.CTypeCounterCollection();
                for (intWIPCount = 0; intWIPCount <= (source.TrackCounter.ScanFaxCounterList.Count - 1); intWIPCount++)
                {
                    NEWDATA.Parameter.CTypeCounter objTypeCounter = null;

                    destT.ScanFaxCounterList.Add(ConvertTypeCounter(
                        source.TrackCounter.ScanFaxCounterList[intWIPCount]
                        , ref objTypeCounter));
                }
                destT.TotalSizeCounterList = new NEWDATA.Parameter.CSizeCounterCollection();
                for (intWIPCount = 0; intWIPCount <= (source.TrackCounter.TotalSizeCounterList.Count - 1); intWIPCount++)
                {
                    NEWDATA.Parameter.CSizeCounter objTypeCounter = null;

                    destT.TotalSizeCounterList.Add(ConvertSizeCounter(
                        source.TrackCounter.TotalSizeCounterList[intWIPCount]
                        , ref objTypeCounter));
                }
            }

            dest.EditFlag = COMMON.CCommon.GetEditFlag(source.EditFlag);

            // Copied last, after the edit flag has been mapped; neither step depends on the
            // counters above.
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// オブジェクトを変換
        /// TrackSettingのみ。他はコピーのものを流用。
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static NEWDATA.Parameter.CTrackSetting ConvertTrackSetting(OLDDATA.Parameter.CTrackSetting source, ref NEWDATA.Parameter.CTrackSetting dest)
        {
            // インスタンス確認処理　必要
            if (dest == null)
            {
                dest = new NEWDATA.Parameter.CTrackSetting();
            }

            // Track fields and print limits are copied directly from the source's Is* and Limit
            // members, without ChengeBoolean.
            NEWDATA.Parameter.CTrackSetting destX = dest;
            destX.TrackID = source.TrackID;
            destX.TrackType = source.TrackType;
            destX.TrackName = source.TrackName;
            destX.TrackInfo = source.TrackInfo;
            destX.EnableTrackPassword = source.EnableTrackPassword;
            destX.TrackPassword = source.TrackPassword;

            // TotalPrint
            NEWDATA.Parameter.CTotalPrint destTotalPrint = destX.TotalPrint;
            destTotalPrint.Limit = source.TotalPrint.Limit;
            destTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
            // BwPrint
            NEWDATA.Parameter.CBwPrint destBwPrint = destX.BwPrint;
            destBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            destBwPrint.IsPrint = source.BwPrint.IsPrint;
            destBwPrint.Limit = source.BwPrint.Limit;
            // ColorPrint
            NEWDATA.Parameter.CColorPrint destColorPrint = destX.ColorPrint;
            destColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            destColorPrint.IsPrint = source.ColorPrint.IsPrint;
            destColorPrint.Limit = source.ColorPrint.Limit;
            // ColorSend
            destX.ColorSend.IsSend = source.ColorSend.IsSend;

            NEWDATA.Parameter.CTrackBoxLimit destTrackBoxLimit = destX.BoxNumberLimit;
            destTrackBoxLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            destTrackBoxLimit.Limit = source.BoxNumberLimit.Limit;
            destTrackBoxLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            destTrackBoxLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            // Only the *2 string limits are set here; this method does not assign the boolean
            // IsEnable* members of FunctionLimit.
            NEWDATA.Parameter.CFunctionLimit objFunctionLimit = destX.FunctionLimit;

            // Color print decides the result. ColorPrint.IsPrint gives "All" whether or not
            // black-and-white is set; black-and-white alone gives "BlackOnly"; neither gives
            // "Off". The same value is written to Copy, PrintSend and Print.
            if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                objFunctionLimit.EnableCopy2 = "All";
                objFunctionLimit.EnablePrintSend2 = "All";
                objFunctionLimit.EnablePrint2 = "All";
            }
            else if (!source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                objFunctionLimit.EnableCopy2 = "BlackOnly";
                objFunctionLimit.EnablePrintSend2 = "BlackOnly";
                objFunctionLimit.EnablePrint2 = "BlackOnly";
            }
            else if (source.ColorPrint.IsPrint && !source.BwPrint.IsPrint)
            {
                objFunctionLimit.EnableCopy2 = "All";
                objFunctionLimit.EnablePrintSend2 = "All";
                objFunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                objFunctionLimit.EnableCopy2 = "Off";
                objFunctionLimit.EnablePrintSend2 = "Off";
                objFunctionLimit.EnablePrint2 = "Off";
            }

            // Scan and FaxSend are never "Off" here: color send gives "All", and anything else
            // gives "BlackOnly".
            if (source.ColorSend.IsSend)
            {
                objFunctionLimit.EnableFaxSend2 = "All";
                objFunctionLimit.EnableScan2 = "All";
            }
            else
            {
                objFunctionLimit.EnableFaxSend2 = "BlackOnly";
                objFunctionLimit.EnableScan2 = "BlackOnly";
            }

            // Both custom patterns are switched off on every conversion, whatever dest held
            // before.
            destX.CopyCustomPattern.IsEnable = false;
            destX.ScanCustomPattern.IsEnable = false;

            return dest;
        }

        /// <summary>
        /// オブジェクトを変換
        /// CTypeCounter
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static NEWDATA.Parameter.CTypeCounter ConvertTypeCounter(OLDDATA.Parameter.CTypeCounter source, ref NEWDATA.Parameter.CTypeCounter dest)
        {
            // インスタンス確認処理　必要
            if (dest == null)
            {
                // Fills dest in place, creating it when null, and returns that same object. A
                // non-null dest reused across calls would end up holding only the last values
                // written.
                dest = new NEWDATA.Parameter.CTypeCounter();
            }

            NEWDATA.Parameter.CTypeCounter destX = dest;
            destX.CounterType = source.CounterType;
            destX.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// オブジェクトを変換
        /// CSizeCounter
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static NEWDATA.Parameter.CSizeCounter ConvertSizeCounter(OLDDATA.Parameter.CSizeCounter source, ref NEWDATA.Parameter.CSizeCounter dest)
        {
            // インスタンス確認処理　必要
            if (dest == null)
            {
                // Same in-place pattern as ConvertTypeCounter: create dest when null, copy
                // SizeCode and Count, and return it.
                dest = new NEWDATA.Parameter.CSizeCounter();
            }

            NEWDATA.Parameter.CSizeCounter destX = dest;
            destX.SizeCode = source.SizeCode;
            destX.Count = source.Count;
            return dest;
        }

        #endregion
    }
}
