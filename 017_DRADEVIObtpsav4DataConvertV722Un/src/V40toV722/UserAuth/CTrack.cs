/*
 * Converts V40 track records into V722 track records, including their settings and usage counters.
 * CreateCollection builds a new collection by converting every source track, while MoveCollection
 * writes qualifying source tracks into the open slots of an existing destination collection from a
 * start index on and reports how many it placed. Both go through ConvertItem, which hands the
 * track setting to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
 * ConvertSizeCounter. ConvertTrackSetting also derives the V722 function-limit strings from the
 * V40 colour print, monochrome print and colour send flags.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter;
using V40 = DRADEVIO.bt.psa.v4.DataObjectV40;
using V722 = DRADEVIO.bt.psa.v4.DataObjectV722;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V40toV722.UserAuth
{
    /// <summary>
    /// トラック情報変換クラス
    /// </summary>
    public class CTrack
    {
        #region 定数
        #endregion

        #region 列挙体
        #endregion

        #region デリゲート
        #endregion

        #region 独自イベント
        #endregion

        #region メンバー変数

            #region IF通信用
            #endregion

            #region XXXXXXXXXXXX
            #endregion

        #endregion

        #region プロパティ
        #endregion

        #region コンストラクター
        #endregion

        #region デストラクター
        #endregion

        #region パブリックメソッド

        /// <summary>
        /// トラックリストコレクションの作成
        /// </summary>
        /// <param name="sourceList">コピー元文字コレクション</param>
        /// <returns>トラックリストコレクション</returns>
        public static CTrackInfoCollection CreateCollection(V40.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // Every source track is converted into a new object in source order; ConvertItem
            // returns null for a null element, and that null is passed to Add.
            var destList = new CTrackInfoCollection();
            foreach (V40.Device.UserAuth.CTrackInfo src in sourceList)
            {
                destList.Add(ConvertItem(src, null));
            }

            return destList;
        }

        /// <summary>
        /// トラックリストコレクションの内容移動
        /// </summary>
        /// <param name="sourceList">移動元文字列コレクション</param>
        /// <param name="destList">移動先文字列コレクション</param>
        /// <param name="intStartIndex">移動元のコピー開始位置</param>
        /// <returns>移動先のコピー開始位置</returns>
        public static int MoveCollection(V40.Device.UserAuth.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex)
        {
            // aryAddIndex collects the dest positions that may receive a track and iRemainCount
            // counts them; addIndex is the next of those positions to fill and, at the end, the
            // result.
            int[] aryAddIndex = null;
            int iRemainCount = 0;
            int addIndex = 0;
            V722.Device.Common.CEnumDefine.EEditFlag editFlag;
            V40.Device.Common.CEnumDefine.EEditFlag sourceEditFlag;

            // 初期化チェック
            if (intStartIndex <= destList.Count - 1)
            {
                // 設定追加判定（残量チェックループ）
                for (int index = intStartIndex; index <= destList.Count - 1; index++)
                {
                    // A dest slot is open when its flag is Appended or Modified; slots with any
                    // other flag are left untouched. For example with five dest tracks flagged
                    // Registered, Appended, Registered, Modified, Appended and start index 1, the
                    // open slots are 1, 3 and 4.
                    editFlag = destList[index].EditFlag;
                    switch (editFlag)
                    {
                        case V722.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case V722.Device.Common.CEnumDefine.EEditFlag.Modified:
                            {
                                // 空き判定
                                int[] aryAddIndexTemp = aryAddIndex;
                                // The array grows by one element per open slot, and the earlier
                                // positions are copied across first, so it stays in ascending dest
                                // order.
                                aryAddIndex = new int[iRemainCount + 1];
                                // Null判定
                                if (aryAddIndexTemp != null)
                                {
                                    Array.Copy(aryAddIndexTemp, aryAddIndex, Math.Min(iRemainCount + 1, aryAddIndexTemp.Length));
                                }

                                // 位置をセット
                                aryAddIndex[iRemainCount] = index;
                                iRemainCount += 1;
                            }
                            break;
                    }
                }

                // 設定追加有の場合
                if (iRemainCount > 0)
                {
                    // 設定
                    foreach (V40.Device.UserAuth.CTrackInfo src in sourceList)
                    {
                        // Stops reading the source once every open slot has been filled.
                        if (addIndex >= iRemainCount)
                        {
                            break;
                        }
                        sourceEditFlag = src.EditFlag;
                        switch (sourceEditFlag)
                        {
                            // Only source tracks flagged Registered, Modified or Deleted are
                            // placed; any other flag is skipped without using a slot. Continuing
                            // the example, source flags Registered, another flag, Modified,
                            // Deleted put the first track in slot 1, skip the second, and put the
                            // third and fourth in slots 3 and 4, so 3 is returned.
                            case V40.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case V40.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case V40.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                {
                                    // Fills the next open slot in place. Qualifying source
                                    // tracks beyond the open slots are not placed.
                                    ConvertItem(src, destList[aryAddIndex[addIndex]]);

                                    addIndex += 1;
                                }
                                break;
                        }
                    }
                }
            }

            // Returns the number of source tracks placed in this call. It is 0 when the start
            // index is past the last dest element, or when no open slot exists.
            return addIndex;
        }

        /// <summary>
        /// トラック情報をトラック情報に変換する
        /// </summary>
        /// <param name="source">変換元のトラック情報</param>
        /// <param name="dest">変換先のトラック情報</param>
        /// <returns>変換後のトラック情報</returns>
        public static CTrackInfo ConvertItem(V40.Device.UserAuth.CTrackInfo source, CTrackInfo dest)
        {
            // A null source yields null and leaves dest untouched; otherwise dest, or a new object
            // when dest is null, is filled and returned.
            if (null == source)
            {
                return null;
            }

            if (null == dest)
            {
                dest = new CTrackInfo();
            }

            // Left null so that ConvertTrackSetting creates a new setting, which replaces any
            // setting dest already held.
            V722.Device.UserAuth.Parameter.CTrackSetting CTrackSetting = null;

            // トラック設定情報
            CTrackInfo cTrackInfo = dest;
            cTrackInfo.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref CTrackSetting);

            // トラックカウンター情報
            if (source.TrackCounter != null)
            {
                // Counters are converted only when the source has them; otherwise dest keeps its
                // existing TrackCounter. When present, a new counter object and new lists replace
                // the old ones, so the lists match the source exactly.
                cTrackInfo.TrackCounter = new V722.Device.UserAuth.Parameter.CTrackCounter();
                V722.Device.UserAuth.Parameter.CTrackCounter CTrackCounter = cTrackInfo.TrackCounter;
                
                CTrackCounter.TrackID = source.TrackCounter.TrackID;
                CTrackCounter.TrackType = source.TrackCounter.TrackType;

                V722.Device.UserAuth.Parameter.CTypeCounter CTypeCounter = null;

                // 合計
                int i = 0;
                CTrackCounter.TotalCounterList = new V722.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= (source.TrackCounter.TotalCounterList).Count - 1; i++)
                {
                    // Reset before each call so that each element gets its own new counter object
                    // rather than the previous one being overwritten and added again; the same
                    // holds for the copy, print and scan/fax lists below.
                    CTypeCounter = null;
                    CTrackCounter.TotalCounterList.Add(
                        ConvertTypeCounter(
                            source.TrackCounter.TotalCounterList[i],
                            ref CTypeCounter));
                }

                // コピー
                CTrackCounter.CopyCounterList = new V722.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= (source.TrackCounter.CopyCounterList).Count - 1; i++)
                {
                    CTypeCounter = null;
                    CTrackCounter.CopyCounterList.Add(
                        ConvertTypeCounter(
                            source.TrackCounter.CopyCounterList[i],
                            ref CTypeCounter));
                }

                // プリント
                CTrackCounter.PrintCounterList = new V722.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= (source.TrackCounter.PrintCounterList).Count - 1; i++)
                {
                    CTypeCounter = null;
                    CTrackCounter.PrintCounterList.Add(
                        ConvertTypeCounter(
                            source.TrackCounter.PrintCounterList[i],
                            ref CTypeCounter));
                }

                // スキャン/ファクス
                CTrackCounter.ScanFaxCounterList = new V722.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= (source.TrackCounter.ScanFaxCounterList).Count - 1; i++)
                {
                    CTypeCounter = null;
                    CTrackCounter.ScanFaxCounterList.Add(
                        ConvertTypeCounter(
                            source.TrackCounter.ScanFaxCounterList[i],
                            ref CTypeCounter));
                }

                // TotalSize
                CTrackCounter.TotalSizeCounterList = new V722.Device.UserAuth.Parameter.CSizeCounterCollection();
                // Size counters follow the same pattern; declaring the local inside the loop gives
                // each call a null target.
                for (i = 0; i <= (source.TrackCounter.TotalSizeCounterList).Count - 1; i++)
                {
                    V722.Device.UserAuth.Parameter.CSizeCounter CSizeCounter = null;
                    CTrackCounter.TotalSizeCounterList.Add(
                        ConvertSizeCounter(
                            source.TrackCounter.TotalSizeCounterList[i],
                            ref CSizeCounter));
                }
            }

            // EditFlag設定
            cTrackInfo.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // カウンタークリア
            cTrackInfo.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// トラック設定情報を「トラック設定情報」に変換する
        /// </summary>
        /// <param name="source">変換元のトラック設定情報</param>
        /// <returns>変換後のトラック設定情報</returns>
        public static CTrackSetting ConvertTrackSetting(V40.Device.UserAuth.Parameter.CTrackSetting source, ref V722.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // Same null-or-reuse contract as the other converters. Source and its nested print,
            // send and box limit objects are dereferenced without checks, and dest's nested
            // objects are written in place, so all of them must exist.
            if (null == dest)
            {
                dest = new V722.Device.UserAuth.Parameter.CTrackSetting();
            }

            CTrackSetting CTrackSetting = dest;
            // Identity, name, info and password fields are copied unchanged.
            CTrackSetting.TrackID = source.TrackID;
            CTrackSetting.TrackType = source.TrackType;
            CTrackSetting.TrackName = source.TrackName;
            CTrackSetting.TrackInfo = source.TrackInfo;
            CTrackSetting.EnableTrackPassword = source.EnableTrackPassword;
            CTrackSetting.TrackPassword = source.TrackPassword;

            // 合計枚数制限機能
            CTotalPrint cTotalPrint = CTrackSetting.TotalPrint;
            cTotalPrint.Limit = source.TotalPrint.Limit;
            cTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            // モノクロ印刷機能
            CBwPrint cBwPrint = CTrackSetting.BwPrint;
            cBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            cBwPrint.IsPrint = source.BwPrint.IsPrint;
            cBwPrint.Limit = source.BwPrint.Limit;

            // カラー印刷機能
            CColorPrint cColorPrint = CTrackSetting.ColorPrint;
            cColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            cColorPrint.IsPrint = source.ColorPrint.IsPrint;
            cColorPrint.Limit = source.ColorPrint.Limit;

            // カラー送信
            CTrackSetting.ColorSend.IsSend = source.ColorSend.IsSend;

            // BOX保存可能数
            CTrackBoxLimit ctrackBoxLimit = CTrackSetting.BoxNumberLimit;
            // Both the boolean and the value form of the box limit are copied as they stand.
            ctrackBoxLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            ctrackBoxLimit.Limit = source.BoxNumberLimit.Limit;
            ctrackBoxLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            ctrackBoxLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            // Print, print-send and copy share one value: "All" whenever colour printing is
            // allowed, "BlackOnly" when only monochrome printing is allowed, and "Off" when
            // neither is. For example ColorPrint.IsPrint false and BwPrint.IsPrint true gives
            // "BlackOnly" for all three.
            CFunctionLimit cFunctionLimit = CTrackSetting.FunctionLimit;

            // 印刷・コピー・スキャン機能制限
            if ((source.ColorPrint.IsPrint && source.BwPrint.IsPrint))
            {
                cFunctionLimit.EnableCopy2 = "All";
                cFunctionLimit.EnablePrintSend2 = "All";
                cFunctionLimit.EnablePrint2 = "All";
            }
            else if ((!source.ColorPrint.IsPrint && source.BwPrint.IsPrint))
            {
                cFunctionLimit.EnableCopy2 = "BlackOnly";
                cFunctionLimit.EnablePrintSend2 = "BlackOnly";
                cFunctionLimit.EnablePrint2 = "BlackOnly";
            }
            else if ((source.ColorPrint.IsPrint && !source.BwPrint.IsPrint))
            {
                cFunctionLimit.EnableCopy2 = "All";
                cFunctionLimit.EnablePrintSend2 = "All";
                cFunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                cFunctionLimit.EnableCopy2 = "Off";
                cFunctionLimit.EnablePrintSend2 = "Off";
                cFunctionLimit.EnablePrint2 = "Off";
            }
            // Fax send and scan follow the colour send flag alone and never become "Off": "All"
            // with colour send and "BlackOnly" without it.
            if (source.ColorSend.IsSend)
            {
                cFunctionLimit.EnableFaxSend2 = "All";
                cFunctionLimit.EnableScan2 = "All";
            }
            else
            {
                cFunctionLimit.EnableFaxSend2 = "BlackOnly";
                cFunctionLimit.EnableScan2 = "BlackOnly";
            }

            // カスタムパターン制限起動フラグ
            CTrackSetting.CopyCustomPattern.IsEnable = false;
            // Both custom pattern limits are switched off in every converted setting, whatever
            // dest held before.
            CTrackSetting.ScanCustomPattern.IsEnable = false;

            return dest;
        }

        /// <summary>
        /// TypeCounterをTypeCounterに変換する
        /// </summary>
        /// <param name="source">変換元のTypeCounter</param>
        /// <param name="dest">変換先のTypeCounter</param>
        /// <returns>変換後のTypeCounter</returns>
        public static V722.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V40.Device.UserAuth.Parameter.CTypeCounter source, ref V722.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Copies only the counter type and count, into dest or into a new object when dest is
            // null.
            if (null == dest)
            {
                dest = new V722.Device.UserAuth.Parameter.CTypeCounter();
            }

            V722.Device.UserAuth.Parameter.CTypeCounter CTypeCounter = dest;
            CTypeCounter.CounterType = source.CounterType;
            CTypeCounter.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// SizeCounterをSizeCounterに変換する
        /// </summary>
        /// <param name="source">変換元のSizeCounter</param>
        /// <param name="dest">変換先のSizeCounter</param>
        /// <returns>変換後のSizeCounter</returns>
        public static V722.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V40.Device.UserAuth.Parameter.CSizeCounter source, ref V722.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Copies only the size code and count, with the same null-or-reuse handling of dest.
            if (null == dest)
            {
                dest = new V722.Device.UserAuth.Parameter.CSizeCounter();
            }

            V722.Device.UserAuth.Parameter.CSizeCounter CSizeCounter = dest;
            CSizeCounter.SizeCode = source.SizeCode;
            CSizeCounter.Count = source.Count;

            return dest;
        }

        #endregion

        #region プロテクトメソッド
        #endregion

        #region プライベートメソッド
        #endregion

        #region イベントハンドラ
        #endregion

    } // End Class
} // End Namespace
