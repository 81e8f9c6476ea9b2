/*
 * Converts track records from the V40 data objects to their V79 counterparts. CreateCollection
 * builds a fresh V79 list by passing each V40 element to ConvertItem with no target.
 * MoveCollection writes V40 elements into suitable slots of an existing V79 list and reports how
 * many it filled. ConvertItem carries the setting over through ConvertTrackSetting, rebuilds the
 * five counter lists through ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag
 * with the shared CCommon helper. ConvertTrackSetting also derives the V79 function-limit strings
 * from the V40 colour print, monochrome print and colour-send flags.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V40toV79.UserAuth
{
    /// <summary>
    /// CTrack
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// CreateCollection
        /// </summary>
        /// <param name="sourceList">sourceList</param>
        /// <returns>Device.UserAuth.CTrackInfoCollection</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // レターケース
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfoCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfoCollection();

            // コレクションの中身を順次繰り返し
            foreach (DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo source in sourceList)
            {
                // Each element becomes a brand-new V79 object because dest is null. A null source
                // element adds a null entry, since ConvertItem returns null for it.
                destList.Add(CTrack.ConvertItem(source, null));
            }

            // An empty source list gives an empty V79 list. sourceList itself has to be non-null
            // for the foreach.
            return destList;
        }

        /// <summary>
        /// コレクション情報を添付された整理番号に因子して要素を抽出します。
        /// </summary>
        /// <param name="sourceList">ユニティ側コレクションの設定</param>
        /// <param name="destList">運営側コレクションの設定</param>
        /// <param name="intStartIndex">対象として検索する開始要素を表す添付された整理番号</param>
        /// <returns>移し替えた要素数</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            //　初期化
            int[] intTargetIndex = null;
            // intTargetIndexLength counts the destination slots collected so far.
            // intTargetSoursIndexLength counts the source elements already written into them and
            // is the value returned.
            int intTargetIndexLength = 0;
            int intTargetSoursIndexLength = 0;

            // 検索開始位置以前にある要素すべてが編集状態が変更なしと　検索開始位置以降で編集状態が変更無し削除、新規以外の要素で
            // 更新を行いません。
            if(intStartIndex <= destList.Count - 1)
            {
                // Scanning starts at intStartIndex, so slots before it are never overwritten. The
                // outer test skips everything unless at least one slot remains, for example Count
                // 5 needs intStartIndex 4 or less.
                for(int i = intStartIndex;i <= destList.Count - 1;i++)
                {
                    // 編集状態
                    switch(destList[i].EditFlag)
                    {
                        // Only slots already flagged Registered or Modified can be overwritten;
                        // any other flag skips the slot. Each match grows the index array by one,
                        // and Array.Resize on the initial null array creates a one-element array.
                        // Example: flags Modified, other, Registered, Modified with intStartIndex
                        // 1 collect indexes 2 and 3.
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // 検索対象の整理番号を保持する領域を拡大
                            Array.Resize(ref intTargetIndex, intTargetIndexLength + 1);

                            // 検索対象の整理番号を値の設定
                            intTargetIndex[intTargetIndexLength] = i;

                            // 要素数をカウントアップ
                            intTargetIndexLength = intTargetIndexLength + 1;

                            break;
                        default:
                            break;
                    }
                }

                // 条件が合致する要素がある場合は
                if(intTargetIndexLength > 0)
                {
                    // コレクションの中身を順次繰り返し
                    foreach(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo source in sourceList)
                    {
                        // Stops once every collected slot has been filled. Surplus eligible source
                        // elements are therefore not converted, and the result never exceeds the
                        // number of collected slots.
                        if(intTargetSoursIndexLength >= intTargetIndexLength)
                        {
                            break;
                        }

                        // 編集状態で処理を分岐
                        switch(source.EditFlag)
                        {
                            // Source elements flagged Registered, Modified or Deleted are taken in
                            // list order, and others pass without using a slot. Continuing the
                            // example, source flags Deleted, other, Modified fill slot 2 from
                            // source 0 and slot 3 from source 2, then the next pass stops and 2 is
                            // returned.
                            case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // 候補が合致するユニティ側コレクション要素を移し替える
                                CTrack.ConvertItem(source, destList[intTargetIndex[intTargetSoursIndexLength]]);
                                // ConvertItem changes the slot object in place, which is why its
                                // return value is dropped here. Advancing the counter selects the
                                // next collected slot.
                                intTargetSoursIndexLength = intTargetSoursIndexLength + 1;
                                break;
                            default:
                                break;
                        }
                    }
                }
            }
            // If there are fewer eligible source elements than collected slots, the remaining
            // slots keep their previous contents, and the count shows how many were written.
            return intTargetSoursIndexLength;
        }

        /// <summary>
        /// ConvertItem
        /// </summary>
        /// <param name="source">source</param>
        /// <param name="dest">dest</param>
        /// <returns>Device.UserAuth.CTrackInfo</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo dest)
        {
            if (source == null)
            {
                // 置き換え前のデータ内容が無い場合はnullを返します
                return null;
            }

            // A supplied dest, as from MoveCollection, is updated in place, so fields not assigned
            // below keep their earlier values.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo();
            }

            // Passing a null ref makes ConvertTrackSetting build a new CTrackSetting, so
            // dest.TrackSetting is replaced by a fresh object even when dest already had one.
            // source.TrackSetting is read without a check, so it must be non-null.
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting_dest = null;

            // トラック設定値
            dest.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, ref ConvertTrackSetting_dest);

            // Without a source counter, dest.TrackCounter is left untouched, so a reused slot
            // keeps its previous counter. With one, a new counter object replaces any old one.
            if(source.TrackCounter != null)
            {
                // カウント設定有
                // トラックカウンタ
                dest.TrackCounter = new DataObjectV79.Device.UserAuth.Parameter.CTrackCounter();
                {
                    var tmp = dest.TrackCounter;

                    // トラックID
                    tmp.TrackID = source.TrackCounter.TrackID;

                    // トラック種類
                    tmp.TrackType = source.TrackCounter.TrackType;

                    // コレクション要素Index
                    int i = 0;

                    // 総合カウンタ情報
                    tmp.TotalCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    {
                        // Each of the five lists is rebuilt as a new collection, so old entries
                        // are never merged, and the source lists must be non-null. An empty list
                        // gives icnt -1 and the loop body never runs; Count 3 gives i = 0, 1, 2.
                        int icnt = source.TrackCounter.TotalCounterList.Count - 1;
                        for(i = 0;i <= icnt;i++)
                        {
                            // Resetting the ref local to null on each pass makes
                            // ConvertTypeCounter create a separate V79 object per element instead
                            // of reusing one.
                            DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter_dest = null;

                            tmp.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref ConvertTypeCounter_dest));
                        }
                    }

                    // コピーカウンタ情報
                    tmp.CopyCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    {
                        int icnt = source.TrackCounter.CopyCounterList.Count - 1;
                        for(i = 0;i <= icnt;i++)
                        {
                            DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter_dest = null;

                            tmp.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref ConvertTypeCounter_dest));
                        }
                    }

                    // プリントカウンタ情報
                    tmp.PrintCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    {
                        int icnt = source.TrackCounter.PrintCounterList.Count - 1;
                        for(i = 0;i <= icnt;i++)
                        {
                            DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter_dest = null;

                            tmp.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref ConvertTypeCounter_dest));
                        }
                    }

                    // スキャン／ファクスカウンタ情報
                    tmp.ScanFaxCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    {
                        int icnt = source.TrackCounter.ScanFaxCounterList.Count - 1;
                        for(i = 0;i <= icnt;i++)
                        {
                            DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter_dest = null;

                            tmp.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref ConvertTypeCounter_dest));
                        }
                    }

                    // 総合用紙サイズカウンタ情報
                    tmp.TotalSizeCounterList = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounterCollection();
                    {
                        // Size counters go through ConvertSizeCounter. It copies size code and
                        // count the same way the type counters copy counter type and count.
                        int icnt = source.TrackCounter.TotalSizeCounterList.Count - 1;
                        for(i = 0;i <= icnt;i++)
                        {
                            DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter_dest = null;

                            tmp.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref ConvertSizeCounter_dest));
                        }
                    }

                }
            }

            // The V40 edit flag is mapped to the V79 enum by the shared CCommon helper, and the
            // counter-clear request is copied unchanged.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V40toV79.Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// ConvertTrackSetting
        /// </summary>
        /// <param name="source">source</param>
        /// <param name="dest">dest</param>
        /// <returns>Device.UserAuth.Parameter.CTrackSetting</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // A null dest is replaced by a new object. source must be non-null, because it is read
            // without a check. dest's sub-objects (TotalPrint, BwPrint, ColorPrint, ColorSend,
            // BoxNumberLimit, FunctionLimit, CopyCustomPattern, ScanCustomPattern) must already
            // exist, because values are written into them rather than new ones being created.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting();
            }

            {
                // tmp is only an alias for dest, so every write below lands on the object that is
                // returned.
                var tmp = dest;

                // トラックID
                tmp.TrackID = source.TrackID;

                // トラック種類
                tmp.TrackType = source.TrackType;

                // トラック名称
                tmp.TrackName = source.TrackName;

                // トラック情報
                tmp.TrackInfo = source.TrackInfo;

                // トラックパスワード設定
                tmp.EnableTrackPassword = source.EnableTrackPassword;

                // トラックパスワード
                tmp.TrackPassword = source.TrackPassword;

                {
                    // 総合出力カウント制限
                    DataObjectV79.Device.UserAuth.Parameter.CTotalPrint tmpTotalPrint = tmp.TotalPrint;

                    // Limits and switches are copied field by field into dest's existing
                    // sub-object, so that object stays the same instance.
                    tmpTotalPrint.Limit = source.TotalPrint.Limit;
                    tmpTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                }

                {
                    // モノクロ出力カウント制限
                    DataObjectV79.Device.UserAuth.Parameter.CBwPrint tmpBwPrint = tmp.BwPrint;

                    tmpBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    tmpBwPrint.IsPrint = source.BwPrint.IsPrint;
                    tmpBwPrint.Limit = source.BwPrint.Limit;
                }

                {
                    // カラー出力カウント制限
                    DataObjectV79.Device.UserAuth.Parameter.CColorPrint tmpColorPrint = tmp.ColorPrint;

                    tmpColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    tmpColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    tmpColorPrint.Limit = source.ColorPrint.Limit;
                }

                {
                    // カラー転送
                    DataObjectV79.Device.UserAuth.Parameter.CColorSend tmpColorSend = tmp.ColorSend;

                    tmpColorSend.IsSend = source.ColorSend.IsSend;
                }

                {
                    // ボックス番号の送信制限機能使用
                    DataObjectV79.Device.UserAuth.Parameter.CTrackBoxLimit tmpBoxNumberLimit = tmp.BoxNumberLimit;

                    // For the box-number limit, both switches, the limit and the set value are
                    // copied directly from the V40 object to the V79 one.
                    tmpBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;

                    // ボックス番号（ボックスグループ番号）
                    tmpBoxNumberLimit.Limit = source.BoxNumberLimit.Limit;

                    // 送信制限機能ボックス番号制限
                    tmpBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;

                    // ボックス番号設定値
                    tmpBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
                }

                {
                    // 機能使用制御
                    DataObjectV79.Device.UserAuth.Parameter.CFunctionLimit tmpFunctionLimit = tmp.FunctionLimit;

                    // The three print-related strings depend only on the colour and monochrome
                    // print flags. Colour allowed gives "All" whatever the monochrome flag,
                    // monochrome only gives "BlackOnly", and neither gives "Off". Example:
                    // ColorPrint.IsPrint false and BwPrint.IsPrint true set all three to
                    // "BlackOnly".
                    if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == true)
                    {
                        // ユニティ側　カラー有効 AND モノクロ有効
                        // 運営側カラー　可能
                        tmpFunctionLimit.EnableCopy2 = "All";
                        tmpFunctionLimit.EnablePrintSend2 = "All";
                        tmpFunctionLimit.EnablePrint2 = "All";
                    }
                    else if(source.ColorPrint.IsPrint == false && source.BwPrint.IsPrint == true)
                    {
                        // ユニティ側　カラー無効 AND モノクロ有効
                        // 運営側カラー　不可
                        tmpFunctionLimit.EnableCopy2 = "BlackOnly";
                        tmpFunctionLimit.EnablePrintSend2 = "BlackOnly";
                        tmpFunctionLimit.EnablePrint2 = "BlackOnly";
                    }
                    else if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == false)
                    {
                        // ユニティ側　カラー有効 AND モノクロ無効
                        // 運営側カラー　可能
                        tmpFunctionLimit.EnableCopy2 = "All";
                        tmpFunctionLimit.EnablePrintSend2 = "All";
                        tmpFunctionLimit.EnablePrint2 = "All";
                    }
                    else
                    {
                        // ユニティ側　カラー無効 AND モノクロ無効
                        // 運営側カラー　不可
                        tmpFunctionLimit.EnableCopy2 = "Off";
                        tmpFunctionLimit.EnablePrintSend2 = "Off";
                        tmpFunctionLimit.EnablePrint2 = "Off";
                    }

                    // Fax send and scan follow only the colour-send flag and are never set to
                    // "Off": true gives "All", false gives "BlackOnly".
                    if (source.ColorSend.IsSend == true)
                    {
                        // ユニティ側カラー送信有効
                        // 運営側フル
                        tmpFunctionLimit.EnableFaxSend2 = "All";
                        tmpFunctionLimit.EnableScan2 = "All";
                    }
                    else
                    {
                        // ユニティ側カラー送信無効
                        // 運営側モノクロ
                        tmpFunctionLimit.EnableFaxSend2 = "BlackOnly";
                        tmpFunctionLimit.EnableScan2 = "BlackOnly";
                    }
                }

                {
                    // コピー機能設定
                    DataObjectV79.Device.UserAuth.Parameter.CCopyCustomPattern tmpCopyCustomPattern = tmp.CopyCustomPattern;

                    // Both custom patterns are switched off whatever the source holds, because no
                    // V40 field feeds them.
                    tmpCopyCustomPattern.IsEnable = false;
                }

                {
                    // スキャン機能設定値
                    DataObjectV79.Device.UserAuth.Parameter.CScanCustomPattern tmpScanCustomPattern = tmp.ScanCustomPattern;

                    tmpScanCustomPattern.IsEnable = false;
                }
            }

            return dest;
        }

        /// <summary>
        /// ConvertTypeCounter
        /// </summary>
        /// <param name="source">source</param>
        /// <param name="dest">dest</param>
        /// <returns>Device.UserAuth.Parameter.CTypeCounter</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Makes one V79 type counter: a null dest gets a new object, then counter type and
            // count are copied as they are. source must be non-null.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter();
            }

            {
                var tmp = dest;

                // カウント種類
                tmp.CounterType = source.CounterType;

                // カウント数
                tmp.Count = source.Count;
            }

            return dest;
        }

        /// <summary>
        /// ConvertSizeCounter
        /// </summary>
        /// <param name="source">source</param>
        /// <param name="dest">dest</param>
        /// <returns>Device.UserAuth.Parameter.CSizeCounter</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Size counters follow the same pattern: a null dest is created, then size code and
            // count are copied.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter();
            }

            {
                var tmp = dest;

                // 用紙サイズコード
                tmp.SizeCode = source.SizeCode;

                // カウント数
                tmp.Count = source.Count;
            }

            return dest;
        }
    }
}
