/*
 * Converts V401 track records into V719 track records, either as a new collection or by
 * overwriting chosen items of an existing V719 collection. CreateCollection converts every source
 * item into a new object. MoveCollection writes only eligible source items into destination slots
 * already flagged as appended or modified, and reports how many it wrote. ConvertItem does the
 * per-item work: it calls ConvertTrackSetting for the settings block, and ConvertTypeCounter or
 * ConvertSizeCounter for each counter entry. Each of these methods creates its destination when
 * given null and otherwise fills the one it is given.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter;
using E201 = DRADEVIO.bt.psa.v4.DataObjectV401;
using NDataObj = DRADEVIO.bt.psa.v4.DataObjectV719;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V401toV719.UserAuth
{
    /// <summary>
    /// 部門データ変換コンバータクラス
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// 部門データ情報のデータ変換を実行します＜部門管理情報＞
        /// </summary>
        /// <param name="sourceList">変換前のデータリスト</param>
        /// <returns>変換後のデータリスト</returns>
        public static NDataObj.Device.UserAuth.CTrackInfoCollection CreateCollection(CTrackInfoCollection sourceList)
        {
            // sourceList is enumerated without a null check, so callers pass a non-null list. A
            // null item converts to null and is still added, so the result keeps the source's
            // length and order.
            NDataObj.Device.UserAuth.CTrackInfoCollection destnew = new NDataObj.Device.UserAuth.CTrackInfoCollection();
            foreach (CTrackInfo source in sourceList)
            {
                destnew.Add(ConvertItem(source, null));
            }
            return destnew;
        }

        /// <summary>
        /// 部門データ情報のリストを進めます＜部門管理情報＞
        /// </summary>
        /// <param name="sourceList">変換前のデータリスト</param>
        /// <param name="destList">変換後のデータリスト</param>
        /// <param name="intStartIndex">出力先開始インデックス</param>
        /// <returns>移動件数</returns>
        public static int MoveCollection(CTrackInfoCollection sourceList,
                                         ref NDataObj.Device.UserAuth.CTrackInfoCollection destList,
                                         int intStartIndex)
        {
            // intDestSrc collects the dest indexes that may be overwritten, and intDestSrc_idx
            // counts them. The array starts null, and Array.Resize creates it on the first match.
            int[] intDestSrc = null;
            int intDestSrc_idx = 0;
            int intSourList_idx = 0;
            int i;

            //書き込み先コレクションのEditFlagを見る。
            if (intStartIndex <= destList.Count - 1)
            {
                // Slots before intStartIndex are never examined or written. If intStartIndex is
                // past the last item, the enclosing check fails and 0 is returned without touching
                // either list.
                for (i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    //AddedNewとModifyの件数およびそのインデックスを控える
                    switch (destList[i].EditFlag)
                    {
                        case NDataObj.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case NDataObj.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // The array grows by one element per match, so its length always
                            // equals intDestSrc_idx. Example: starting at 1 with Appended at 1,
                            // another flag at 2 and Modified at 3 records [1, 3].
                            Array.Resize<int>(ref intDestSrc, intDestSrc_idx + 1);
                            intDestSrc[intDestSrc_idx] = i;
                            intDestSrc_idx++;
                            break;

                        default:
                            break;
                    }
                }

                //AddedNewとModifyがあったら、それだけ。なければ無変更
                if (intDestSrc_idx > 0)
                {
                    // Source items with NonEdit, AddedNew or Modify are written in order into the
                    // collected dest slots. For example, collected slots [2, 5] take the first two
                    // eligible sources; a third eligible source is not written.
                    foreach (CTrackInfo source in sourceList)
                    {
                        // This check comes before the flag test, so the loop ends as soon as the
                        // last collected slot is filled.
                        if (intSourList_idx >= intDestSrc_idx)
                        {
                            break;
                        }
                        //発信側の書き込みフラグを見る。
                        switch (source.EditFlag)
                        {
                            // Source items with any other flag are skipped and use up no slot.
                            case E201::Device.Common.CEnumDefine.EEditFlag.Registered:
                            case E201::Device.Common.CEnumDefine.EEditFlag.Appended:
                            case E201::Device.Common.CEnumDefine.EEditFlag.Modified:
                                // ConvertItem overwrites the existing dest item in place,
                                // including its EditFlag, which becomes the converted source flag.
                                ConvertItem(source, destList[intDestSrc[intSourList_idx]]);
                                intSourList_idx++;
                                break;
                            default:
                                break;
                        }
                    }
                }
            }
            // The count is the number of slots written: at most the number of collected slots, and
            // 0 when no slot was flagged or no source item qualified.
            return intSourList_idx;
        }

        /// <summary>
        /// 部門データ情報のデータ変換を実行します＜部門管理情報＞
        /// </summary>
        /// <param name="source">変換前のデータ</param>
        /// <param name="dest">変換後のデータ</param>
        /// <returns>変換後のデータ</returns>
        public static NDataObj.Device.UserAuth.CTrackInfo ConvertItem(CTrackInfo source, NDataObj.Device.UserAuth.CTrackInfo dest)
        {
            // A null source returns null even when a dest is supplied, and that dest is left
            // unchanged.
            if (source == null)
            {
                return null;
            }
            if (dest == null)
            {
                dest = new NDataObj.Device.UserAuth.CTrackInfo();
            }
            //部門管理設定の設定
            NDataObj.Device.UserAuth.Parameter.CTrackSetting n_TSetting = null;
            NDataObj.Device.UserAuth.CTrackInfo n_dest = dest;
            // The null ref makes ConvertTrackSetting build a new settings object, so a reused dest
            // always gets a new TrackSetting in place of its old one.
            n_dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref n_TSetting);
            //部門管理カウンターの設定
            if (source.TrackCounter != null)
            {
                // The counter block is rebuilt only when the source has one; otherwise a reused
                // dest keeps its previous TrackCounter, and a new dest keeps its default.
                n_dest.TrackCounter = new NDataObj.Device.UserAuth.Parameter.CTrackCounter();
                NDataObj.Device.UserAuth.Parameter.CTrackCounter n_TCoun = n_dest.TrackCounter;
                n_TCoun.TrackID = source.TrackCounter.TrackID;
                n_TCoun.TrackType = source.TrackCounter.TrackType;
                int idx = 0;
                // Each of the five counter lists is replaced by a new collection, filled with one
                // converted entry per source entry in the same order. The source lists are read
                // without null checks.
                n_TCoun.TotalCounterList = new NDataObj.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (idx = 0; idx <= source.TrackCounter.TotalCounterList.Count - 1; idx++)
                {
                    // The local is declared inside the loop as null, so ConvertTypeCounter creates
                    // a separate new entry for every item.
                    NDataObj.Device.UserAuth.Parameter.CTypeCounter n_TypeCoun = null;
                    n_TCoun.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[idx], ref n_TypeCoun));
                }
                n_TCoun.CopyCounterList = new NDataObj.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (idx = 0; idx <= source.TrackCounter.CopyCounterList.Count - 1; idx++)
                {
                    NDataObj.Device.UserAuth.Parameter.CTypeCounter n_TypeCoun = null;
                    n_TCoun.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[idx], ref n_TypeCoun));
                }
                n_TCoun.PrintCounterList = new NDataObj.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (idx = 0; idx <= source.TrackCounter.PrintCounterList.Count - 1; idx++)
                {
                    NDataObj.Device.UserAuth.Parameter.CTypeCounter n_TypeCoun = null;
                    n_TCoun.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[idx], ref n_TypeCoun));
                }
                n_TCoun.ScanFaxCounterList = new NDataObj.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (idx = 0; idx <= source.TrackCounter.ScanFaxCounterList.Count - 1; idx++)
                {
                    NDataObj.Device.UserAuth.Parameter.CTypeCounter n_TypeCoun = null;
                    n_TCoun.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[idx], ref n_TypeCoun));
                }
                n_TCoun.TotalSizeCounterList = new NDataObj.Device.UserAuth.Parameter.CSizeCounterCollection();
                for (idx = 0; idx <= source.TrackCounter.TotalSizeCounterList.Count - 1; idx++)
                {
                    NDataObj.Device.UserAuth.Parameter.CSizeCounter n_SizeCoun = null;
                    n_TCoun.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[idx], ref n_SizeCoun));
                }
            }
            //機器編集フラグ
            n_dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V401toV719.Common.CCommon.GetEditFlag(source.EditFlag);
            //カウンタークリアフラグ
            n_dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            // Returns dest, either the object passed in and now overwritten or the new one created
            // above. Its edit flag was translated from the source flag by CCommon.GetEditFlag, and
            // the counter clear flag was copied.
            return dest;
        }

        /// <summary>
        /// 部門管理設定情報のデータ変換を実行します＜部門管理設定情報＞
        /// </summary>
        /// <param name="source">変換前</param>
        /// <param name="dest">変換後</param>
        /// <returns>変換後</returns>
        public static NDataObj.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(CTrackSetting source, ref NDataObj.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // The source is not null-checked, and ConvertItem passes source.TrackSetting straight
            // in, so a track must carry its settings block.
            if (dest == null)
            {
                dest = new NDataObj.Device.UserAuth.Parameter.CTrackSetting();
            }
            NDataObj.Device.UserAuth.Parameter.CTrackSetting n_dest = dest;
            //部門ID
            n_dest.TrackID = source.TrackID;
            //部門種別
            n_dest.TrackType = source.TrackType;
            //入力部門名称
            n_dest.TrackName = source.TrackName;
            //情報
            n_dest.TrackInfo = source.TrackInfo;
            //パスワード有効化フラグ
            n_dest.EnableTrackPassword = source.EnableTrackPassword;
            //パスワード
            n_dest.TrackPassword = source.TrackPassword;
            //ジョブ制限
            NDataObj.Device.UserAuth.Parameter.CTotalPrint n_Print = n_dest.TotalPrint;
            // The nested limit objects are taken from dest and filled rather than created, so dest
            // must already hold them.
            n_Print.Limit = source.TotalPrint.Limit;
            n_Print.IsLimitOn = source.TotalPrint.IsLimitOn;
            //白黒印刷制限
            NDataObj.Device.UserAuth.Parameter.CBwPrint n_BwPrint = n_dest.BwPrint;
            n_BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            n_BwPrint.IsPrint = source.BwPrint.IsPrint;
            n_BwPrint.Limit = source.BwPrint.Limit;
            //カラー印刷制限
            NDataObj.Device.UserAuth.Parameter.CColorPrint n_ColorPrint = n_dest.ColorPrint;
            n_ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            n_ColorPrint.IsPrint = source.ColorPrint.IsPrint;
            n_ColorPrint.Limit = source.ColorPrint.Limit;
            //カラー送信制限
            NDataObj.Device.UserAuth.Parameter.CColorSend n_ColorSend = n_dest.ColorSend;
            n_ColorSend.IsSend = source.ColorSend.IsSend;
            //ボックス番号制限
            NDataObj.Device.UserAuth.Parameter.CTrackBoxLimit n_BoxNum = n_dest.BoxNumberLimit;
            //ボックス番号制限
            n_BoxNum.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            //ボックス番号設定
            n_BoxNum.Limit = source.BoxNumberLimit.Limit;
            //ボックス番号設定モード
            n_BoxNum.LimitOn = source.BoxNumberLimit.LimitOn;
            //ボックス番号設定値
            n_BoxNum.LimitValue = source.BoxNumberLimit.LimitValue;
            //機能制限
            NDataObj.Device.UserAuth.Parameter.CFunctionLimit n_FuncLimit = n_dest.FunctionLimit;

            //機能制限のアラインメント変更
            if ((source.ColorPrint.IsPrint == true) && (source.BwPrint.IsPrint == true))
            {
                // The V719 print, print-send and copy strings come only from the two print
                // permissions, not from any V401 function-limit flag, and colour permission alone
                // is enough for All. Both true gives All, black-and-white only gives BlackOnly,
                // colour only gives All, and neither gives Off.
                n_FuncLimit.EnableCopy2 = "All";
                n_FuncLimit.EnablePrintSend2 = "All";
                n_FuncLimit.EnablePrint2 = "All";
            }
            else if ((source.ColorPrint.IsPrint == false) && (source.BwPrint.IsPrint == true))
            {
                n_FuncLimit.EnableCopy2 = "BlackOnly";
                n_FuncLimit.EnablePrintSend2 = "BlackOnly";
                n_FuncLimit.EnablePrint2 = "BlackOnly";
            }
            else if ((source.ColorPrint.IsPrint == true) && (source.BwPrint.IsPrint == false))
            {
                n_FuncLimit.EnableCopy2 = "All";
                n_FuncLimit.EnablePrintSend2 = "All";
                n_FuncLimit.EnablePrint2 = "All";
            }
            else 
            {
                // This branch covers the only remaining case, both permissions false.
                n_FuncLimit.EnableCopy2 = "Off";
                n_FuncLimit.EnablePrintSend2 = "Off";
                n_FuncLimit.EnablePrint2 = "Off";
            }

            if (source.ColorSend.IsSend)
            {
                // Scan and fax send are never Off here: ColorSend.IsSend true gives All, and false
                // gives BlackOnly.
                n_FuncLimit.EnableFaxSend2 = "All";
                n_FuncLimit.EnableScan2 = "All";
            }
            else 
            {
                n_FuncLimit.EnableFaxSend2 = "BlackOnly";
                n_FuncLimit.EnableScan2 = "BlackOnly";
            }
            
            // Both custom patterns are disabled whatever dest held before, since the V401 data has
            // nothing to fill them from in this method.
            n_dest.CopyCustomPattern.IsEnable = false;
            n_dest.ScanCustomPattern.IsEnable = false;

            return dest;
        }

        /// <summary>
        /// 使用回数カウント情報のデータ変換を実行します＜使用回数カウント情報＞
        /// </summary>
        /// <param name="source">変換前</param>
        /// <param name="dest">変換後</param>
        /// <returns>変換後</returns>
        public static NDataObj.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(CTypeCounter source, ref NDataObj.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // The entry is created only when the caller passes null, and the caller's variable
            // then refers to the returned object.
            if (dest == null)
            {
                dest = new NDataObj.Device.UserAuth.Parameter.CTypeCounter();
            }
            NDataObj.Device.UserAuth.Parameter.CTypeCounter n_dest = dest;
            //使用種別-＞カウント種別
            n_dest.CounterType = source.CounterType;
            //カウント
            n_dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// サイズ別カウントデータのデータ変換を実行します＜サイズ別カウントデータ＞
        /// </summary>
        /// <param name="source">変換前</param>
        /// <param name="dest">変換後</param>
        /// <returns>変換後</returns>
        public static NDataObj.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(CSizeCounter source, ref NDataObj.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Same pattern as ConvertTypeCounter: the size code and count are copied unchanged
            // into a new or supplied entry.
            if (dest == null)
            {
                dest = new NDataObj.Device.UserAuth.Parameter.CSizeCounter();
            }
            NDataObj.Device.UserAuth.Parameter.CSizeCounter n_dest = dest;
            //サイズコード
            n_dest.SizeCode = source.SizeCode;
            //カウント
            n_dest.Count = source.Count;
            return dest;
        }
    }
}
