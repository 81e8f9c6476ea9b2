/*
 * Converts version 3.2 track records (v01.CTrackInfo) and their collections into version 7.19
 * ones. CreateCollection converts every source item into a new collection, while MoveCollection
 * writes converted source items into existing target items marked Modified, pairing them in order.
 * ConvertItem handles one record: it always builds a new track setting through ConvertTrackSetting
 * and, when the source has counters, rebuilds the five counter lists with ConvertTypeCounter and
 * ConvertSizeCounter. ConvertTrackSetting also derives the newer "All"/"BlackOnly"/"Off"
 * function-limit strings from the older print and send flags.
 */
using System;

using DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common;
using DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth;
using DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V32toV719.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;


using v01 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth;
using v01Paeameter = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter;
using v02 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using v02Paeameter = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
using v02Common = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V32toV719.UserAuth
{
    /// <summary>
    /// トラック情報コレクション変換
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// コレクション作成
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換後</returns>
        public static v02.CTrackInfoCollection CreateCollection(v01.CTrackInfoCollection sourceList)
        {
            // Passing null as dest makes ConvertItem allocate a new target for each source item,
            // and source order is kept.
            v02.CTrackInfoCollection destList = new v02.CTrackInfoCollection();
            foreach (v01.CTrackInfo source in sourceList)
                destList.Add(ConvertItem(source, null));

            return destList;
        }

        /// <summary>
        /// コレクション移管
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <param name="destList">変換後</param>
        /// <param name="intStartIndex">開始変更インデックス</param>
        /// <returns>変更レコード終了インデックス</returns>
        public static int MoveCollection(v01.CTrackInfoCollection sourceList, ref v02.CTrackInfoCollection destList, int intStartIndex)
        {
            // indexs collects the positions of Modified target items. intDwstLoop counts how many
            // of them have been filled and is the return value, so the result is the number of
            // converted items rather than an index.
            int[] indexs = null;
            int intIndexCount = 0;
            int intDwstLoop = 0;
            v02.CTrackInfoCollection objDestList = destList;

            // The check includes Count - 1, so a start index on the last item still does the
            // work.
            if (intStartIndex <= (objDestList.Count - 1))
            {
                // Scans from intStartIndex to the end for Modified targets. For example, target
                // flags Registered, Modified, Modified, Appended, Modified with intStartIndex 2
                // collect positions 2 and 4; position 1 lies before the start and is ignored.
                for (int i = intStartIndex; i <= (objDestList.Count - 1); i++)
                {
                    switch (objDestList[i].EditFlag)
                    {
                        case v02Common.CEnumDefine.EEditFlag.Modified:
                            // Array.Resize treats the null array as empty, so the first match
                            // creates a one-element array and each later match grows it by one.
                            Array.Resize(ref indexs, (intIndexCount + 1));
                            indexs[ intIndexCount] = i;
                            intIndexCount++;
                            break;
                    }

                }

                // With no Modified target the source list is not read and 0 is returned. The same
                // holds when intStartIndex is past the last item.
                if (intIndexCount > 0)
                {
                    foreach (v01.CTrackInfo source in sourceList)
                    {
                        // Only source items flagged Registered, Appended or Modified are moved;
                        // any other flag is skipped and uses no target slot. They fill the
                        // collected positions in order, so in the example above the first two such
                        // items go to positions 2 and 4 and the method returns 2.
                        switch (source.EditFlag)
                        {
                            case CEnumDefine.EEditFlag.Registered:
                            case CEnumDefine.EEditFlag.Appended:
                            case CEnumDefine.EEditFlag.Modified:
                                // Qualifying source items beyond the number of matching target
                                // slots are skipped. Example: 3 such source items and 2
                                // slots leave the third unconverted.
                                if (intDwstLoop >= intIndexCount)
                                    break;
                                // ConvertItem writes into the existing target. It replaces that
                                // target's track setting and, at its end, its edit flag with the
                                // one converted from the source.
                                ConvertItem(source, objDestList[indexs[intDwstLoop]]);
                                intDwstLoop++;
                                break;
                        }
                    }

                }
            }
            return intDwstLoop;
        }


        /// <summary>
        /// アイテムコンバート
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先（null:自動作成）</param>
        /// <returns>変換後</returns>
        public static v02.CTrackInfo ConvertItem(v01.CTrackInfo source, v02.CTrackInfo dest)
        {
            // A null source yields null without creating or touching dest.
            if (source == null)
                return null;
            if (dest == null)
                dest = new v02.CTrackInfo();
            v02.CTrackInfo objDest = dest;

            // trackSetting starts null, so ConvertTrackSetting always builds a new CTrackSetting.
            // The target's previous track setting object is replaced rather than refilled.
            v02Paeameter.CTrackSetting trackSetting = null;
            objDest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref trackSetting);

            // Counters are rebuilt only when the source has them; otherwise the target keeps its
            // current TrackCounter.
            if (source.TrackCounter != null)
            {
                //トラックカウンタ
                objDest.TrackCounter = new v02Paeameter.CTrackCounter();

                v02Paeameter.CTrackCounter trackCounter = objDest.TrackCounter;
                trackCounter.TrackID = source.TrackCounter.TrackID;
                trackCounter.TrackType = source.TrackCounter.TrackType;

                //全カウンタ
                int intLoop = 0;
                trackCounter.TotalCounterList = new v02Paeameter.CTypeCounterCollection();
                for (intLoop = 0; intLoop <= source.TrackCounter.TotalCounterList.Count - 1; intLoop++)
                {
                    // Each entry passes a fresh null local, so the converter allocates a new
                    // counter for every entry.
                    v02Paeameter.CTypeCounter dest2 = null;
                    trackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[intLoop], ref dest2));
                }

                //コピーカウンタ
                trackCounter.CopyCounterList = new v02Paeameter.CTypeCounterCollection();
                for (intLoop = 0; intLoop <= source.TrackCounter.CopyCounterList.Count - 1; intLoop++)
                {
                    v02Paeameter.CTypeCounter dest3 = null;
                    trackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[intLoop], ref dest3));
                }

                //プリントカウンタ
                trackCounter.PrintCounterList = new v02Paeameter.CTypeCounterCollection();
                for (intLoop = 0; intLoop <= source.TrackCounter.PrintCounterList.Count - 1; intLoop++)
                {
                    v02Paeameter.CTypeCounter dest4 = null;
                    trackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[intLoop], ref dest4));
                }

                //送信/FAXカウンタ
                trackCounter.ScanFaxCounterList = new v02Paeameter.CTypeCounterCollection();
                for (intLoop = 0; intLoop <= source.TrackCounter.ScanFaxCounterList.Count - 1; intLoop++)
                {
                    v02Paeameter.CTypeCounter dest5 = null;
                    trackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intLoop], ref dest5));
                }

                //用紙サイズカウンタ
                trackCounter.TotalSizeCounterList = new v02Paeameter.CSizeCounterCollection();
                for (intLoop = 0; intLoop <= source.TrackCounter.TotalSizeCounterList.Count - 1; intLoop++)
                {
                    v02Paeameter.CSizeCounter dest6 = null;
                    trackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intLoop], ref dest6));
                }
            }

            // The edit flag goes through CCommon.GetEditFlag rather than being copied, and it is
            // set after the setting and counters.
            objDest.EditFlag = UnityToUnity.V32toV719.Common.CCommon.GetEditFlag(source.EditFlag);
            objDest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// トラック設定変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換後（null:自動作成）</param>
        /// <returns>変換後</returns>
        public static v02Paeameter.CTrackSetting ConvertTrackSetting(v01Paeameter.CTrackSetting source, ref v02Paeameter.CTrackSetting dest)
        {
            // Writes into the nested objects of dest, so a supplied dest must already hold them.
            // Values are copied unchanged except for the function-limit strings and custom
            // patterns derived below.
            if (dest == null)
                dest = new v02Paeameter.CTrackSetting();
            v02Paeameter.CTrackSetting objDest = dest;

            objDest.TrackID = source.TrackID;
            objDest.TrackType = source.TrackType;
            objDest.TrackName = source.TrackName;
            objDest.TrackInfo = source.TrackInfo;
            objDest.EnableTrackPassword = source.EnableTrackPassword;
            objDest.TrackPassword = source.TrackPassword;

            //トータルプリント
            v02Paeameter.CTotalPrint totalPrint = objDest.TotalPrint;
            totalPrint.Limit = source.TotalPrint.Limit;
            totalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            //モノクロプリント
            v02Paeameter.CBwPrint bwPrint = objDest.BwPrint;
            bwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            bwPrint.IsPrint = source.BwPrint.IsPrint;
            bwPrint.Limit = source.BwPrint.Limit;

            //カラープリント
            v02Paeameter.CColorPrint colorPrint = objDest.ColorPrint;
            colorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            colorPrint.IsPrint = source.ColorPrint.IsPrint;
            colorPrint.Limit = source.ColorPrint.Limit;

            //カラー送信
            v02Paeameter.CColorSend colorSend = objDest.ColorSend;
            colorSend.IsSend = source.ColorSend.IsSend;

            //ボックス番号制限
            v02Paeameter.CTrackBoxLimit boxLimit = objDest.BoxNumberLimit;
            boxLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            boxLimit.Limit = source.BoxNumberLimit.Limit;
            boxLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            boxLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            //機能制限
            v02Paeameter.CFunctionLimit fun = objDest.FunctionLimit;
            // Copy, print-send and print follow the print flags. Colour allowed gives "All"
            // whether or not black-and-white is, black-and-white only gives "BlackOnly", and
            // neither gives "Off".
            if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                fun.EnableCopy2 = "All";
                fun.EnablePrintSend2 = "All";
                fun.EnablePrint2 = "All";
            }
            else if ((!source.ColorPrint.IsPrint) && source.BwPrint.IsPrint)
            {
                fun.EnableCopy2 = "BlackOnly";
                fun.EnablePrintSend2 = "BlackOnly";
                fun.EnablePrint2 = "BlackOnly";
            }
            else if (source.ColorPrint.IsPrint && (!source.BwPrint.IsPrint))
            {
                fun.EnableCopy2 = "All";
                fun.EnablePrintSend2 = "All";
                fun.EnablePrint2 = "All";
            }
            else
            {
                fun.EnableCopy2 = "Off";
                fun.EnablePrintSend2 = "Off";
                fun.EnablePrint2 = "Off";
            }

            // Scan and fax send follow only ColorSend.IsSend and are never set to "Off". Colour
            // sending gives "All", otherwise "BlackOnly".
            if (source.ColorSend.IsSend)
            {
                fun.EnableFaxSend2 = "All";
                fun.EnableScan2 = "All";
            }
            else
            {
                fun.EnableFaxSend2 = "BlackOnly";
                fun.EnableScan2 = "BlackOnly";
            }

            //コピーパターン
            objDest.CopyCustomPattern.IsEnable = false;

            //送信パターン
            objDest.ScanCustomPattern.IsEnable = false;


            return dest;
        }

        /// <summary>
        /// カウンタ情報変換
        /// </summary> 
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先（null:自動作成）</param>
        /// <returns>変換後</returns>
        public static v02Paeameter.CTypeCounter ConvertTypeCounter(v01Paeameter.CTypeCounter source, ref v02Paeameter.CTypeCounter dest)
        {
            // Fills the supplied dest, or a new counter when it is null; only CounterType and
            // Count are copied.
            if (dest == null)
                dest = new v02Paeameter.CTypeCounter();
            v02Paeameter.CTypeCounter objDest = dest;

            objDest.CounterType = source.CounterType;
            objDest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// 用紙カウンタ情報変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先（null:自動作成）</param>
        /// <returns>変換後</returns>
        public static v02Paeameter.CSizeCounter ConvertSizeCounter(v01Paeameter.CSizeCounter source, ref v02Paeameter.CSizeCounter dest)
        {
            // Fills the supplied dest, or a new size counter when it is null; only SizeCode and
            // Count are copied.
            if (dest == null)
                dest = new v02Paeameter.CSizeCounter();
            v02Paeameter.CSizeCounter objDest = dest;

            objDest.SizeCode = source.SizeCode;
            objDest.Count = source.Count;

            return dest;
        }
    }


}
