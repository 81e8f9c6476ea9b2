/*
 * Converts v32 track records into v716 form, either into a new collection (CreateCollection) or by
 * overwriting chosen slots of an existing collection (MoveCollection). Both paths go through
 * ConvertItem. ConvertItem copies the track setting through ConvertTrackSetting and, when the
 * source has counters, rebuilds each counter list through ConvertTypeCounter and
 * ConvertSizeCounter. ConvertTrackSetting also derives the v716 per-function permission strings
 * from the source color print, black-and-white print and color send flags.
 */
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V32toV716.Common;
using System.Collections.Generic;
using System.Linq;
using v32 = DRADEVIO.bt.psa.v3.DataObjectV32;
using v71 = DRADEVIO.bt.psa.v4.DataObjectV716;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V32toV716.UserAuth
{
    /// <summary>
    /// CTrack オブジェクトの中身をコンバーする。
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// CTrackInfoCollection オブジェクトを中身をコンバーする。
        /// </summary>
        /// <param name="sourceList">入力引数、変換元のオブジェクト</param>
        /// <returns>変換先のオブジェクト</returns>
        public static v71.Device.UserAuth.CTrackInfoCollection CreateCollection(v32.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // Every source item, whatever its edit flag, gets a new destination item. A null
            // source item is added as null because ConvertItem returns null for it.
            v71.Device.UserAuth.CTrackInfoCollection destList = new v71.Device.UserAuth.CTrackInfoCollection();

            // sourceList は v32.Device.UserAuth.CTrackInfo の List
            foreach (v32.Device.UserAuth.CTrackInfo item in sourceList)
            {
                // sourceList のコピー
                destList.Add(ConvertItem(item, null));
            }

            return destList;
        }

        /// <summary>
        /// CTrackInfoCollection オブジェクトをdestList の中身を更新 (結合させる) する。
        /// </summary>
        /// <param name="sourceList">入力引数、変換元のオブジェクト</param>
        /// <param name="destList">出力引数、変換先のオブジェクト</param>
        /// <param name="intStartIndex">変換開始位置</param>
        public static int MoveCollection(v32.Device.UserAuth.CTrackInfoCollection sourceList, ref v71.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // IndexList collects the destination positions, from intStartIndex onward, that may be
            // overwritten. intIndexCount is its length, and intTrackNum counts the source items
            // written.
            int[] IndexList = null;

            int intIndexCount = 0;
            int intTrackNum = 0;
            int intIndex;

            // A start index past the last element does nothing. For example, with Count 5 and a
            // start of 5, the method returns 0.
            if (intStartIndex <= destList.Count - 1)
            {
                for (intIndex = intStartIndex; intIndex <= destList.Count - 1; intIndex++)
                {
                    // Only slots flagged Modified or Deleted are collected; Registered and
                    // Appended slots are kept.
                    switch (destList[intIndex].EditFlag)
                    {
                        case v71.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case v71.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            // The array grows by one element per hit, and the earlier entries are
                            // copied over; the Min always equals the old length.
                            int[] oldlist = IndexList;
                            IndexList = new int[intIndexCount + 1];
                            if (oldlist != null)
                            {
                                System.Array.Copy(oldlist, IndexList, System.Math.Min(intIndexCount + 1, oldlist.Length));
                            }
                            IndexList[intIndexCount] = intIndex;
                            intIndexCount += 1;
                            break;
                    }
                }

                if (intIndexCount > 0)
                {
                    // Source items are mapped to the collected slots in order. Once every
                    // collected slot is filled, the remaining source items are not converted.
                    foreach (v32.Device.UserAuth.CTrackInfo item in sourceList)
                    {
                        if (intTrackNum >= intIndexCount)
                        {
                            break;
                        }
                        // Source items flagged Deleted, or with any flag other than the three
                        // listed, are skipped and use no slot. Example: dest slots 2 to 5 flagged
                        // Modified, Registered, Deleted, Deleted give IndexList {2, 4, 5}. Source
                        // items flagged Appended, Deleted, Registered then fill slots 2 and 4, the
                        // method returns 2, and slot 5 is left as it was.
                        switch (item.EditFlag)
                        {
                            case v32.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case v32.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case v32.Device.Common.CEnumDefine.EEditFlag.Appended:
                                // The existing destination item is updated in place, including its
                                // EditFlag, which is taken from the source.
                                ConvertItem(item, destList[IndexList[intTrackNum]]);
                                intTrackNum += 1;
                                break;
                        }
                    }
                }
            }

            // The return value is the number of slots overwritten. It is 0 when the start index is
            // past the end or no Modified or Deleted slot was found.
            return intTrackNum;
        }

        /// <summary>
        /// CTrackInfo オブジェクトを中身をコンバーする。
        /// </summary>
        /// <param name="source">入力引数、変換元のオブジェクト</param>
        /// <param name="dest">出力引数、変換先のオブジェクト</param>
        /// <returns>変換先のオブジェクト</returns>
        public static v71.Device.UserAuth.CTrackInfo ConvertItem(v32.Device.UserAuth.CTrackInfo source, v71.Device.UserAuth.CTrackInfo dest)
        {
            // A null source gives null even when dest was supplied, so the caller's dest is not
            // touched.
            if (source == null)
            {
                return null;
            }
            // destがNULLの場合インスタンスを生成
            if (dest == null)
            {
                dest = new v71.Device.UserAuth.CTrackInfo();
            }
            v71.Device.UserAuth.Parameter.CTrackSetting trackSetting = null;
            v71.Device.UserAuth.CTrackInfo ctrackInfo = dest;
            // trackSetting starts as null, so ConvertTrackSetting always creates a new setting,
            // which replaces any TrackSetting that dest held.
            ctrackInfo.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref trackSetting);

            // With no source counter, dest keeps whatever TrackCounter it already had, which
            // matters when MoveCollection reuses an existing item.
            if (source.TrackCounter != null)
            {
                // カウンター情報を設定
                ctrackInfo.TrackCounter = new v71.Device.UserAuth.Parameter.CTrackCounter();
                
                v71.Device.UserAuth.Parameter.CTrackCounter ctrackCounter = ctrackInfo.TrackCounter;
                ctrackCounter.TrackID = source.TrackCounter.TrackID;
                ctrackCounter.TrackType = source.TrackCounter.TrackType;

                ///////////////////////////////////////
                //加算カウンター
                ///////////////////////////////////////
                int intIndex = 0;

                //----------トータルカウンター--------------------

                ctrackCounter.TotalCounterList = new v71.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (intIndex = 0; intIndex <= source.TrackCounter.TotalCounterList.Count - 1; intIndex++)
                {
                    // A null ref target per element makes ConvertTypeCounter create a separate
                    // object for each list entry.
                    v71.Device.UserAuth.Parameter.CTypeCounter ccDestTC = null;
                    ctrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[intIndex], ref ccDestTC));
                }
                //----------コピーカウンター----------------------

                ctrackCounter.CopyCounterList = new v71.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (intIndex = 0; intIndex <= source.TrackCounter.CopyCounterList.Count - 1; intIndex++)
                {
                    v71.Device.UserAuth.Parameter.CTypeCounter ccDestCC = null;
                    ctrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[intIndex], ref ccDestCC));
                }
                //----------プリントカウンター--------------------

                ctrackCounter.PrintCounterList = new v71.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (intIndex = 0; intIndex <= source.TrackCounter.PrintCounterList.Count - 1; intIndex++)
                {
                    v71.Device.UserAuth.Parameter.CTypeCounter ccDestPC = null;
                    ctrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[intIndex], ref ccDestPC));
                }
                //----------ファクス/スキャンカウンター--------------

                ctrackCounter.ScanFaxCounterList = new v71.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (intIndex = 0; intIndex <= source.TrackCounter.ScanFaxCounterList.Count - 1; intIndex++)
                {
                    v71.Device.UserAuth.Parameter.CTypeCounter ccDestSC = null;
                    ctrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intIndex], ref ccDestSC));
                }
                //----------原稿サイズカウンター--------------------
                ctrackCounter.TotalSizeCounterList = new v71.Device.UserAuth.Parameter.CSizeCounterCollection();

                for (intIndex = 0; intIndex <= source.TrackCounter.TotalSizeCounterList.Count - 1; intIndex++)
                {
                    v71.Device.UserAuth.Parameter.CSizeCounter ccDestTSC = null;
                    ctrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intIndex], ref ccDestTSC));
                }
                // サイズ（インチ）カウンターはトレイ情報カウンター特有の値なので
                // 取得しない。

            }


            //EditFlag変換
            ctrackInfo.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            // The edit flag is converted through CCommon.GetEditFlag, and the clear request flag
            // is copied directly.
            ctrackInfo.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// TrackSetting オブジェクトの中身をコンバーする。
        /// </summary>
        /// <param name="source">入力引数、変換元のオブジェクト</param>
        /// <param name="dest">出力引数、変換先のオブジェクト</param>
        /// <returns>変換先のオブジェクト</returns>
        public static v71.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(v32.Device.UserAuth.Parameter.CTrackSetting source, ref v71.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // destがNULLの場合インスタンスを生成
            if (dest == null)
            {
                dest = new v71.Device.UserAuth.Parameter.CTrackSetting();
            }

            v71.Device.UserAuth.Parameter.CTrackSetting trackSetting = dest;
            // Unlike the auth setting conversion, the boolean limits here are copied directly and
            // do not go through ChengeBoolean.
            trackSetting.TrackID = source.TrackID;
            trackSetting.TrackType = source.TrackType;
            trackSetting.TrackName = source.TrackName;
            trackSetting.TrackInfo = source.TrackInfo;
            trackSetting.EnableTrackPassword = source.EnableTrackPassword;
            trackSetting.TrackPassword = source.TrackPassword;
            //トータルプリント制限
            v71.Device.UserAuth.Parameter.CTotalPrint totalPrint = trackSetting.TotalPrint;
            totalPrint.Limit = source.TotalPrint.Limit;
            totalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
            //白黒制限
            v71.Device.UserAuth.Parameter.CBwPrint bwPrint = trackSetting.BwPrint;
            bwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            bwPrint.IsPrint = source.BwPrint.IsPrint;
            bwPrint.Limit = source.BwPrint.Limit;
            //カラー制限
            v71.Device.UserAuth.Parameter.CColorPrint colorPrint = trackSetting.ColorPrint;
            colorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            colorPrint.IsPrint = source.ColorPrint.IsPrint;
            colorPrint.Limit = source.ColorPrint.Limit;
            //ファクス送信カラー制限
            trackSetting.ColorSend.IsSend = source.ColorSend.IsSend;
            //ボックス制限
            v71.Device.UserAuth.Parameter.CTrackBoxLimit tbLimit = trackSetting.BoxNumberLimit;
            tbLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            tbLimit.Limit = source.BoxNumberLimit.Limit;
            tbLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            tbLimit.LimitValue = source.BoxNumberLimit.LimitValue;
            /////////////////////////////////////////////////
            // v71.CFunctionLimit設定
            /////////////////////////////////////////////////
            v71.Device.UserAuth.Parameter.CFunctionLimit functionLimit = trackSetting.FunctionLimit;
            /////////////////////////////////////////////////
            //プリント
            /////////////////////////////////////////////////
            // ・カラーあり、白黒あり    →　「すべて」
            // ・カラーなし、白黒あり    →　「白黒のみ許可」
            // ・カラーあり、白黒なし    →　「すべて」
            // ・カラーなし、白黒なし    →　「設定オフ」
            /////////////////////////////////////////////////
            if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                functionLimit.EnableCopy2 = "All";
                functionLimit.EnablePrintSend2 = "All";
                functionLimit.EnablePrint2 = "All";
            }
            else if (!source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                functionLimit.EnableCopy2 = "BlackOnly";
                functionLimit.EnablePrintSend2 = "BlackOnly";
                functionLimit.EnablePrint2 = "BlackOnly";
            }
            else if (source.ColorPrint.IsPrint && !source.BwPrint.IsPrint)
            {
                functionLimit.EnableCopy2 = "All";
                functionLimit.EnablePrintSend2 = "All";
                functionLimit.EnablePrint2 = "All";
            }
            else
            {
                functionLimit.EnableCopy2 = "Off";
                functionLimit.EnablePrintSend2 = "Off";
                functionLimit.EnablePrint2 = "Off";
            }

            /////////////////////////////////////////////////
            //ファクス,読取
            /////////////////////////////////////////////////
            // ・カラー送信あり　→　「すべて」
            // ・カラー送信なし　→　「白黒のみ許可」
            /////////////////////////////////////////////////
            if (source.ColorSend.IsSend)
            {
                functionLimit.EnableFaxSend2 = "All";
                functionLimit.EnableScan2 = "All";
            }
            else
            {
                functionLimit.EnableFaxSend2 = "BlackOnly";
                functionLimit.EnableScan2 = "BlackOnly";
            }
            //カスタムパターン設定
            //カスタムパターンが存在しないので無効に落とす。
            trackSetting.CopyCustomPattern.IsEnable = false;
            //カスタムパターンが存在しないので無効に落とす。
            trackSetting.ScanCustomPattern.IsEnable = false;

            // The returned object is the dest instance, possibly newly created, and the ref
            // parameter holds the same reference.
            return dest;
        }

        /// <summary>
        /// CTypeCounter オブジェクトを中身をコンバーする。
        /// </summary>
        /// <param name="source">入力引数、変換元のオブジェクト</param>
        /// <param name="dest">出力引数、変換先のオブジェクト</param>
        /// <returns>変換先のオブジェクト</returns>
        public static v71.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(v32.Device.UserAuth.Parameter.CTypeCounter source, ref v71.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // destがNULLの場合インスタンスを生成
            if (dest == null)
            {
                // Only the counter type and count are copied; a supplied dest is overwritten in
                // place.
                dest = new v71.Device.UserAuth.Parameter.CTypeCounter();
            }

            v71.Device.UserAuth.Parameter.CTypeCounter ctypeCounter = dest;
            ctypeCounter.CounterType = source.CounterType;
            ctypeCounter.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// CSizeCounter オブジェクトを中身をコンバーする。
        /// </summary>
        /// <param name="source">入力引数、変換元のオブジェクト</param>
        /// <param name="dest">出力引数、変換先のオブジェクト</param>
        /// <returns>変換先のオブジェクト</returns>
        public static v71.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(v32.Device.UserAuth.Parameter.CSizeCounter source, ref v71.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // destがNULLの場合インスタンスを生成
            if (dest == null)
            {
                // Only the size code and count are copied; a supplied dest is overwritten in
                // place.
                dest = new v71.Device.UserAuth.Parameter.CSizeCounter();
            }

            v71.Device.UserAuth.Parameter.CSizeCounter csizeCounter = dest;
            csizeCounter.SizeCode = source.SizeCode;
            csizeCounter.Count = source.Count;
            return dest;
        }
    }
}
