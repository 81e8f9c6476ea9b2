/*
 * Converts V34 track records, with their settings and usage counters, into V727 track objects.
 * CreateCollection builds a new V727 collection with one converted item per source item.
 * MoveCollection writes converted source tracks into existing destination items whose EditFlag
 * marks them as modified or appended, and returns how many it wrote. Both go through ConvertItem,
 * which rebuilds the track setting via ConvertTrackSetting and, when the source has counters,
 * rebuilds each counter list via ConvertTypeCounter and ConvertSizeCounter. ConvertTrackSetting
 * also derives the V727 function-limit values from the print and send flags.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V34toV727.UserAuth
{
    /// <summary>
    /// トラック情報クラスの変換クラス
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// トラック情報のコレクションクラスを作成します。
        /// </summary>
        /// <param name="sourceList">コピー元のトラック情報のコレクションクラス</param>
        /// <returns>トラック情報のコレクションクラスを作成します。</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // ConvertItem is called with a null dest, so each element gets a new V727 object; a
            // null source element adds a null item, because ConvertItem returns null for it.
            var destList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfoCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo elements in sourceList)
            {
                destList.Add(ConvertItem(elements, null));
            }

            return destList;
        }
        /// <summary>
        /// トラックコレクションのアイテムをトラック情報へ変換します。
        /// </summary>
        /// <param name="sourceList">コピー元のトラック情報のコレクションクラスユニティコンバータ機能側</param>
        /// <param name="destList">コピー先のトラック情報のコレクションクラス</param>
        /// <param name="intStartIndex">コピーを開始するコピー先のトラック情報の最初のインデックス</param>
        /// <returns>コピーした数</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // intEditIndex collects, in ascending order, the destList positions that may be
            // overwritten; j counts those positions and k counts the source tracks written into
            // them.
            int[] intEditIndex = null;
            int i = 0;
            int j = 0;
            int k = 0;

            {
                var withBlock = destList;
                // インデックスの開始がコレクションの最大を超えなければ
                if (intStartIndex <= withBlock.Count - 1)
                {
                    {
                        // When intStartIndex is past the last index, nothing is scanned or written
                        // and 0 is returned. Otherwise the scan runs from intStartIndex to the
                        // end, and only Modified and Appended items become slots; indexes stored
                        // are absolute positions in destList.
                        var withBlock1 = withBlock.Count - 1;
                        for (i = intStartIndex; i <= withBlock1; i++)
                        {
                            switch (withBlock[i].EditFlag)
                            {
                                // 修正
                                case DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // 新規
                                case DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended:
                                    // The array grows by one per hit, and the earlier entries are
                                    // copied over (the old length is j, so Min copies j values),
                                    // which keeps the slots in scan order.
                                    int[] w_IntWork = intEditIndex;
                                    intEditIndex = new int[j + 1];
                                    if (w_IntWork != null)
                                    {
                                        System.Array.Copy(w_IntWork, intEditIndex, System.Math.Min(j + 1, w_IntWork.Length));
                                    }
                                    intEditIndex[j] = i;
                                    j += 1;
                                    break;
                            }
                        }
                    }
                    // 1件以上判定行を見つけた時
                    if (j > 0)
                    {
                        // Source tracks are matched to slots purely by order, not by any ID.
                        // Example: with start 0 and dest flags Registered, Modified, Registered,
                        // Appended, the slots are [1, 3]; the first two Registered-or-Appended
                        // source tracks are written into items 1 and 3, a third is skipped, and 2
                        // is returned.
                        foreach (DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo elements in sourceList)
                        {
                            switch (elements.EditFlag)
                            {
                                // 無し
                                case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered:
                                // 作成済
                                case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended:
                                // 追加しながら修正
                                    // Matching source tracks are written in their own order into
                                    // the recorded slots. Matching source tracks beyond the number
                                    // of slots are skipped.
                                    if (k >= intEditIndex.Length)
                                    {
                                        // This break leaves only the switch, so the foreach keeps
                                        // visiting the remaining source tracks without writing
                                        // them.
                                        break;
                                    }
                                    // ConvertItem writes into the existing dest item, so the
                                    // return value is not needed and the item keeps its position
                                    // in destList.
                                    ConvertItem(elements, withBlock[intEditIndex[k]]);

                                    k += 1;
                                    break;
                            }
                        }
                    }
                }
            }

            // k only grows while slots remain, so the result is at most the number of recorded
            // slots.
            return k;
        }
        /// <summary>
        /// トラック情報の変換を行います。
        /// </summary>
        /// <param name="source">コピー元のトラック情報オブジェクト(計測機能側)</param>
        /// <param name="dest">コピー先のトラック情報オブジェクト</param>
        /// <returns>トラック情報オブジェクト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfo dest)
        {
            // A null source returns null without touching dest, even when a dest was supplied.
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfo();
            }
            

            // Passing a null buffer makes ConvertTrackSetting create a new CTrackSetting, which
            // replaces dest.TrackSetting rather than updating the existing one.
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTrackSetting w_dataWorkTrackSetting = null;
            {
                var withBlock = dest;
                // パラメータ設定
                withBlock.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref w_dataWorkTrackSetting);

                // カウンタ情報
                if (source.TrackCounter != null)
                {
                    // Counters are rebuilt only when the source has them; a null source
                    // TrackCounter leaves dest.TrackCounter as it was. Otherwise a new counter
                    // object replaces any old one, so old counter entries do not carry over.
                    withBlock.TrackCounter = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTrackCounter();
                    {
                        var withBlock1 = withBlock.TrackCounter;
                        withBlock1.TrackID = source.TrackCounter.TrackID;
                        withBlock1.TrackType = source.TrackCounter.TrackType;

                        int i = 0;

                        withBlock1.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each counter list is converted element by element in source order; with
                        // Count - 1 and the inclusive bound, an empty list leaves the new
                        // collection empty. The source lists are read without null checks. The
                        // buffer is declared null inside each loop, so every element gets its own
                        // new counter object.
                        int intCount = source.TrackCounter.TotalCounterList.Count - 1;
                        for (i = 0; i <= intCount; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter w_dataWorkTypeCounter = null;
                            withBlock1.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref w_dataWorkTypeCounter));
                        }

                        withBlock1.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounterCollection();
                        int intCount1 = source.TrackCounter.CopyCounterList.Count - 1;
                        for (i = 0; i <= intCount1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter w_dataWorkTypeCounter = null;
                            withBlock1.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref w_dataWorkTypeCounter));
                        }

                        withBlock1.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounterCollection();
                        int intCount2 = source.TrackCounter.PrintCounterList.Count - 1;
                        for (i = 0; i <= intCount2; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter w_dataWorkTypeCounter = null;
                            withBlock1.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref w_dataWorkTypeCounter));
                        }

                        withBlock1.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounterCollection();
                        int intCount3 = source.TrackCounter.ScanFaxCounterList.Count - 1;
                        for (i = 0; i <= intCount3; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter w_dataWorkTypeCounter = null;
                            withBlock1.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref w_dataWorkTypeCounter));
                        }

                        withBlock1.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounterCollection();
                        int intCount4 = source.TrackCounter.TotalSizeCounterList.Count - 1;
                        for (i = 0; i <= intCount4; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounter w_dataWorkSizeCounter = null;
                            withBlock1.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref w_dataWorkSizeCounter));
                        }
                    }
                }

                // 編集状態
                withBlock.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                withBlock.IsExecuteCounterClear = source.IsExecuteCounterClear;
            }

            return dest;
        }
        /// <summary>
        /// トラックパラメータの変換を行います。
        /// </summary>
        /// <param name="source">コピー元のトラックパラメータオブジェクト(計測機能側)</param>
        /// <param name="dest">コピー先のトラックパラメータオブジェクト</param>
        /// <returns>コピー先のトラックパラメータオブジェクト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // dest's nested sections (TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit,
            // FunctionLimit, CopyCustomPattern, ScanCustomPattern) are written without being
            // created here, so a newly constructed CTrackSetting must already provide them;
            // source's sections are read without null checks.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTrackSetting();
            }

            {
                var withBlock = dest;
                // 基本情報
                withBlock.TrackID = source.TrackID;
                withBlock.TrackType = source.TrackType;
                withBlock.TrackName = source.TrackName;
                withBlock.TrackInfo = source.TrackInfo;
                withBlock.EnableTrackPassword = source.EnableTrackPassword;
                withBlock.TrackPassword = source.TrackPassword;

                // トータル枚数
                {
                    var withBlock1 = withBlock.TotalPrint;
                    withBlock1.Limit = source.TotalPrint.Limit;
                    withBlock1.IsLimitOn = source.TotalPrint.IsLimitOn;
                }

                // モノクロ印刷
                {
                    var withBlock2 = withBlock.BwPrint;
                    withBlock2.IsLimitOn = source.BwPrint.IsLimitOn;
                    withBlock2.IsPrint = source.BwPrint.IsPrint;
                    withBlock2.Limit = source.BwPrint.Limit;
                }
                // カラー印刷
                {
                    var withBlock3 = withBlock.ColorPrint;
                    withBlock3.IsLimitOn = source.ColorPrint.IsLimitOn;
                    withBlock3.IsPrint = source.ColorPrint.IsPrint;
                    withBlock3.Limit = source.ColorPrint.Limit;
                }
                // カラー送信
                withBlock.ColorSend.IsSend = source.ColorSend.IsSend;
                // ボックス数制限
                {
                    var withBlock4 = withBlock.BoxNumberLimit;
                    // BoxNumberLimit carries both IsLimitOn/LimitOn and Limit/LimitValue, and each
                    // of the four is copied separately, so each pair keeps whatever values the
                    // source had.
                    withBlock4.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    withBlock4.Limit = source.BoxNumberLimit.Limit;
                    withBlock4.LimitOn = source.BoxNumberLimit.LimitOn;
                    withBlock4.LimitValue = source.BoxNumberLimit.LimitValue;
                }

                // カラー機能制限
                {
                    var withBlock5 = withBlock.FunctionLimit;

                    // Copy, PrintSend and Print share one value built from the two IsPrint flags:
                    // "All" whenever ColorPrint.IsPrint is set (with or without BwPrint),
                    // "BlackOnly" when only BwPrint.IsPrint is set, and "Off" when neither is.
                    // Example: ColorPrint.IsPrint false and BwPrint.IsPrint true give "BlackOnly"
                    // for all three.
                    if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
                    {
                        withBlock5.EnableCopy2 = "All";
                        withBlock5.EnablePrintSend2 = "All";
                        withBlock5.EnablePrint2 = "All";
                    }
                    else if (!source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
                    {
                        withBlock5.EnableCopy2 = "BlackOnly";
                        withBlock5.EnablePrintSend2 = "BlackOnly";
                        withBlock5.EnablePrint2 = "BlackOnly";
                    }
                    else if (source.ColorPrint.IsPrint && !source.BwPrint.IsPrint)
                    {
                        withBlock5.EnableCopy2 = "All";
                        withBlock5.EnablePrintSend2 = "All";
                        withBlock5.EnablePrint2 = "All";
                    }
                    else
                    {
                        withBlock5.EnableCopy2 = "Off";
                        withBlock5.EnablePrintSend2 = "Off";
                        withBlock5.EnablePrint2 = "Off";
                    }

                    // FaxSend and Scan depend only on ColorSend.IsSend and are never "Off" here:
                    // true gives "All" and false gives "BlackOnly".
                    if (source.ColorSend.IsSend)
                    {
                        withBlock5.EnableFaxSend2 = "All";
                        withBlock5.EnableScan2 = "All";
                    }
                    else
                    {
                        withBlock5.EnableFaxSend2 = "BlackOnly";
                        withBlock5.EnableScan2 = "BlackOnly";
                    }
                }

                // カスタム設定を100096c_2応急対応で一時的に非表示にするので以下の処理を無理矢理追加しました。
                // (計測機能側で不正値が入っていることがあるのでvpmtr67335ではFalseに変換を行う)
                withBlock.CopyCustomPattern.IsEnable = false;
                withBlock.ScanCustomPattern.IsEnable = false;
            }

            return dest;
        }
        /// <summary>
        /// ユーザー単位(トータル、プリント、スキャン、ファクス、コピー)のカウンタの情報を変換を行います。
        /// </summary>
        /// <param name="source">コピー元のユーザー単位(トータル、プリント、スキャン、ファクス、コピー)のカウンタの情報オブジェクト(計測機能側)</param>
        /// <param name="dest">コピー先のユーザー単位(トータル、プリント、スキャン、ファクス、コピー)のカウンタの情報のオブジェクト</param>
        /// <returns>コピー先のオブジェクト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // A null dest gets a new object, which the caller's ref variable also receives;
            // CounterType and Count are copied unchanged.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter();
            }

            {
                var withBlock = dest;
                withBlock.CounterType = source.CounterType;
                withBlock.Count = source.Count;
            }

            return dest;
        }
        /// <summary>
        /// ユーザー単位(サイズ)のカウンタの情報を変換を行います。
        /// </summary>
        /// <param name="source">コピー元のユーザー単位(サイズ)のカウンタの情報オブジェクト</param>
        /// <param name="dest">コピー先のユーザー単位(サイズ)のカウンタの情報のオブジェクト</param>
        /// <returns>コピー先のオブジェクト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Same pattern as ConvertTypeCounter, with SizeCode and Count copied unchanged.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounter();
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
