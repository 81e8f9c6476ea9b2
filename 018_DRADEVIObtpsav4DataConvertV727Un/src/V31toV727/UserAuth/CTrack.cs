/*
 * Converts V3.1 tracking (group) records into V7.2.7 ones. CreateCollection builds a new
 * collection with one ConvertItem result per source item. MoveCollection instead reuses
 * destination slots: from a start index it collects the positions of entries flagged Modified or
 * Deleted, then overwrites those positions in order with source items flagged Registered, Appended
 * or OnError, and returns how many it wrote. ConvertItem copies the settings through
 * ConvertTrackSetting and rebuilds each counter list through ConvertTypeCounter and
 * ConvertSizeCounter. ConvertTrackSetting works out the V7.2.7 string function limits from the
 * source color print, mono print and color send flags.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V31toV727.UserAuth
{
    /// <summary>
    /// Holds no state: all members are static and work only on their arguments.
    /// </summary>
    public class CTrack
    {
        #region メソッド

        /// <summary>
        /// グループ情報リストを作成します.
        /// </summary>
        /// <param name="sourceList">V3.1(グループ情報リスト)のリスト.</param>
        /// <returns>V7.2.7(グループ情報リスト).</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfoCollection CreateCollection(
            DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfoCollection destList =
                new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfoCollection();

            // Source order is kept. A null item makes ConvertItem return null, and that null is
            // added as an entry.
            foreach (DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo data in sourceList)
            {
                destList.Add(ConvertItem(data, null));
            }

            return destList;
        }

        /// <summary>
        /// グループ情報リストを作成します.
        /// </summary>
        /// <param name="sourceList">V3.1(グループ情報リスト)のリスト.</param>
        /// <param name="destList">V7.2.7(グループ情報リスト)のリスト.</param>
        /// <param name="intStartIndex">グループ情報リストの開始位置.</param>
        /// <returns>読み込んだインデックス.</returns>
        public static int MoveCollection(
            DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection sourceList,
            ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // index holds the destination positions that may be overwritten, and n is their count.
            // intReadIndex counts the source items written so far and is also the return value.
            int[] index = null;
            int n = 0;
            int intReadIndex = 0;
            int i;
            // The scan runs only when intStartIndex is not past the last index; otherwise nothing
            // is moved and 0 is returned.
            if (intStartIndex <= destList.Count - 1)
            {
                // Positions before intStartIndex are never touched, so a caller can run several
                // passes over one list by moving the start forward.
                for (i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Only Modified and Deleted entries are collected. Entries with any other flag
                    // keep their contents.
                    switch (destList[i].EditFlag)
                    {
                        // 更新、削除
                        case DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted:
                        {
                            int[] tempArray = index;

                            // The array grows by one for every hit, and the old contents are
                            // copied across. Min(n + 1, tempArray.Length) equals the old length n,
                            // so nothing is lost. Example: [3, 5] plus a hit at 8 gives [3, 5, 8].
                            index = new int[n + 1];
                            if (tempArray != null)
                            {
                                System.Array.Copy(tempArray, index, System.Math.Min(n + 1, tempArray.Length));
                            }
                            index[n] = i;
                            n += 1;
                            break;
                        }
                    }
                }
                // With no reusable slot the source list is not read at all.
                if (n > 0)
                {
                    foreach (DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo Data in sourceList)
                    {
                        DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag enmEditFlag =
                            Data.EditFlag;
                        // Only source groups flagged None, Create or Error are moved. Each one
                        // fills the next collected slot; the move stops when no slot is left.
                        if (// 参照
                            enmEditFlag == DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                            // 作成
                            || enmEditFlag ==
                            DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                            // エラー
                            || enmEditFlag ==
                            DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError)
                        {
                            // Example: with slots [3, 5] and source flags Appended, Modified,
                            // Registered, OnError, the first item goes to position 3, the second
                            // is skipped, the third goes to 5, and the fourth stops the loop. The
                            // method returns 2.
                            if (intReadIndex >= n)
                            {
                                break;
                            }
                            // Writes into the existing destination entry in place, so the return
                            // value is not needed. That entry's EditFlag is replaced by the
                            // converted source flag.
                            ConvertItem(Data, destList[index[intReadIndex]]);
                            intReadIndex += 1;
                        }
                    }
                }
            }
            // The result is never larger than the number of slots found and is 0 when nothing was
            // moved.
            return intReadIndex;
        }
        /// <summary>
        /// A null source gives null. A null dest gets a new object, which reaches the caller only
        /// through the return value because dest is not passed by ref. Otherwise the given entry is
        /// filled in place.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfo ConvertItem(
            DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfo dest)
        {
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfo();
            }

            // Passing a null slot makes ConvertTrackSetting create a new setting object, so
            // TrackSetting is replaced even when dest is a reused entry.
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTrackSetting destTrackSetting = null;

            {
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfo destInfo = dest;
                destInfo.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref destTrackSetting);
                // Counters are rebuilt only when the source has them. With a null source
                // TrackCounter, a reused dest keeps its previous counters.
                if (source.TrackCounter != null)
                {
                    int i = 0;
                    destInfo.TrackCounter = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTrackCounter();
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTrackCounter destSub = destInfo.TrackCounter;
                        destSub.TrackID = source.TrackCounter.TrackID;
                        destSub.TrackType = source.TrackCounter.TrackType;

                        // 総計カウンター
                        destSub.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each counter list is a new collection. temp is declared null inside the
                        // loop so every counter is a separate new object.
                        for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter temp = null;
                            destSub.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref temp));
                        }

                        // コピーカウンター
                        destSub.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter temp = null;
                            destSub.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref temp));
                        }

                        // プリントカウンター
                        destSub.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter temp = null;
                            destSub.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref temp));
                        }

                        // スキャナー、ファクスカウンター
                        destSub.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter temp = null;
                            destSub.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref temp));
                        }

                        // 総サイズ別カウンター
                        destSub.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounter temp = null;
                            destSub.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref temp));
                        }
                    }
                }
                // The edit flag and the counter-clear flag are copied after the settings and
                // counters.
                destInfo.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                destInfo.IsExecuteCounterClear = source.IsExecuteCounterClear;
            }

            return dest;
        }

        /// <summary>
        /// グループ設定のオブジェクトを作成します.
        /// </summary>
        /// <param name="source">V3.1(グループ設定).</param>
        /// <param name="dest">V7.2.7(グループ設定).</param>
        /// <returns>V7.2.7(グループ設定).</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(
            DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting source, 
            ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // A null dest is replaced through the ref parameter. The nested TotalPrint, BwPrint,
            // ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit and custom pattern objects must
            // already exist on dest.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTrackSetting();
            }

            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTrackSetting destSetting = dest;
            {
                // Identity fields, info text and password settings are copied as they are.
                destSetting.TrackID = source.TrackID;
                destSetting.TrackType = source.TrackType;
                destSetting.TrackName = source.TrackName;

                destSetting.TrackInfo = source.TrackInfo;
                destSetting.EnableTrackPassword = source.EnableTrackPassword;
                destSetting.TrackPassword = source.TrackPassword;

                // 印刷枚数制限
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTotalPrint destTotalPrint = destSetting.TotalPrint;
                {
                    // The print limits and their on/off flags are copied directly, since the V3.1
                    // values here are already booleans.
                    destTotalPrint.Limit = source.TotalPrint.Limit;
                    destTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                }

                // モノクロ印刷許可
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CBwPrint destBwPrint = destSetting.BwPrint;
                {
                    destBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    destBwPrint.IsPrint = source.BwPrint.IsPrint;
                    destBwPrint.Limit = source.BwPrint.Limit;
                }

                // カラー印刷
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CColorPrint destColorPrint = destSetting.ColorPrint;
                {
                    destColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    destColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    destColorPrint.Limit = source.ColorPrint.Limit;
                }

                // カラー送信
                destSetting.ColorSend.IsSend = source.ColorSend.IsSend;

                // ボックス使用制限
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTrackBoxLimit destBoxNumberLimit = destSetting.BoxNumberLimit;
                {
                    // All four box-limit members are copied, both the flag and value pair and the
                    // LimitOn and LimitValue pair.
                    destBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    destBoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    destBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    destBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
                }

                // 機能制限
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CFunctionLimit destFunctionLimit = destSetting.FunctionLimit;
                {
                    // 設定項目:モノクロ、カラー
                    // 反映先　:コピー、プリント、プルプリント、送信
                    // → コピー、プリント、プルプリント設定はモノクロ、カラー設定を反映
                    #region コピー、プリント、プルプリント
                    if (source.ColorPrint.IsPrint == true &&
                        source.BwPrint.IsPrint == true)
                    {
                        // The outcome depends only on the two print flags. Color allowed gives
                        // "All" whatever the mono flag is, mono only gives "BlackOnly", and
                        // neither gives "Off". The first and third branches give the same result.
                        destFunctionLimit.EnableCopy2 = "All";
                        destFunctionLimit.EnablePrintSend2 = "All";
                        destFunctionLimit.EnablePrint2 = "All";
                    }
                    else if (source.ColorPrint.IsPrint == false &&
                        source.BwPrint.IsPrint == true)
                    {
                        destFunctionLimit.EnableCopy2 = "BlackOnly";
                        destFunctionLimit.EnablePrintSend2 = "BlackOnly";
                        destFunctionLimit.EnablePrint2 = "BlackOnly";
                    }
                    else if (source.ColorPrint.IsPrint == true &&
                        source.BwPrint.IsPrint == false)
                    {
                        destFunctionLimit.EnableCopy2 = "All";
                        destFunctionLimit.EnablePrintSend2 = "All";
                        destFunctionLimit.EnablePrint2 = "All";
                    }
                    else
                    {
                        destFunctionLimit.EnableCopy2 = "Off";
                        destFunctionLimit.EnablePrintSend2 = "Off";
                        destFunctionLimit.EnablePrint2 = "Off";
                    }
                    #endregion

                    #region スキャナー、ファクス送信
                    // Scan and fax follow color send alone: true gives "All", and false gives
                    // "BlackOnly". They are never "Off" here.
                    if (source.ColorSend.IsSend == true)
                    {
                        destFunctionLimit.EnableFaxSend2 = "All";
                        destFunctionLimit.EnableScan2 = "All";
                    }
                    else
                    {
                        destFunctionLimit.EnableFaxSend2 = "BlackOnly";
                        destFunctionLimit.EnableScan2 = "BlackOnly";
                    }
                    #endregion
                }

                // カスタムパターン（コピー）
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CCustumSendPattern destCopyCustomPattern = destSetting.CopyCustomPattern;
                {
                    // Both custom patterns are always disabled, whatever the source contains.
                    destCopyCustomPattern.IsEnable = false;
                }

                // カスタムパターン（スキャナー送信）
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CCustumSendPattern destScanCustomPattern = destSetting.ScanCustomPattern;
                {
                    destScanCustomPattern.IsEnable = false;
                }

            }

            return dest;
        }

        /// <summary>
        /// 汎用カウンタのオブジェクトを作成します.
        /// </summary>
        /// <param name="source">V3.1(汎用カウンタ).</param>
        /// <param name="dest">V7.2.7(汎用カウンタ).</param>
        /// <returns>V7.2.7(汎用カウンタ).</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(
            DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter source, 
            ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Same ref pattern: a null dest is created, and the counter type and count are copied
            // as they are.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter();
            }

            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter destCounter = dest;
            {
                destCounter.CounterType = source.CounterType;
                destCounter.Count = source.Count;
            }
            return dest;
        }

        /// <summary>
        /// サイズ別カウンタのオブジェクトを作成します.
        /// </summary>
        /// <param name="source">V3.1(サイズ別カウンタ).</param>
        /// <param name="dest">V7.2.7(サイズ別カウンタ).</param>
        /// <returns>V7.2.7(サイズ別カウンタ).</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(
            DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter source, 
            ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Same ref pattern: a null dest is created, and the size code and count are copied as
            // they are.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounter();
            }

            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounter destCounter = dest;
            {
                destCounter.SizeCode = source.SizeCode;
                destCounter.Count = source.Count;
            }
            return dest;
        }

        #endregion
    }
}
