/*
 * Converts V31 department tracking records, each made of a track setting, optional counters and an
 * edit flag, into their V79 form. CreateCollection builds a fresh list by converting every source
 * item into a new object. MoveCollection writes converted source items into existing destination
 * slots whose edit flag is Deleted or Registered, starting at a given index. ConvertItem does the
 * per-record work and calls ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter, each
 * of which fills the object it is given or a new one. ConvertTrackSetting also derives the
 * per-function strings from the colour print, black-and-white print and colour send flags.
 */
using System;
using objOld = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth;
using objNew = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
using objOldPara = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter;
using objNewPara = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
using CObjEnumDefine = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V31toV79.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V31toV79.UserAuth
{
    public class CTrack
    {
        
        /// <summary>
        /// Every source item becomes a new object because dest is passed as null; a null item
        /// yields null, which is handed to Add as is. sourceList must not be null.
        /// </summary>
        public static objNew.CTrackInfoCollection CreateCollection(objOld.CTrackInfoCollection sourceList)
        {
            objNew.CTrackInfoCollection destList = new objNew.CTrackInfoCollection();
            foreach (objOld.CTrackInfo item in sourceList)
            {
                destList.Add(ConvertItem(item, null));
            }
            return destList;
        }

        /// <summary>
        /// Returns how many destination slots were overwritten, which is less than the number of
        /// free slots when source has fewer qualifying items. destList must not be null, and the
        /// ref itself is never reassigned here.
        /// </summary>
        public static int MoveCollection(objOld.CTrackInfoCollection sourceList, ref objNew.CTrackInfoCollection destList, int intStartIndex)
        {
            int[] sourceDataIndex = null;
            int cnt = 0;
            int j = 0;
            // Nothing is done when intStartIndex is beyond the last index, and 0 is returned.
            if (intStartIndex <= destList.Count - 1)
            {
                // First pass: records the indices of destination slots flagged Deleted or
                // Registered, from intStartIndex to the end. Example: with 5 entries, start 1 and
                // slots 2 and 4 flagged, sourceDataIndex becomes {2, 4} and cnt becomes 2.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    CEnumDefine.EEditFlag enumEditFlag = destList[i].EditFlag;
                    if (enumEditFlag == CEnumDefine.EEditFlag.Deleted || enumEditFlag == CEnumDefine.EEditFlag.Registered)
                    {
                        int[] sourceDataIndex_opt = sourceDataIndex;
                        // The array grows by one per match and the earlier indices are copied
                        // over, so it always holds exactly cnt entries in ascending order.
                        sourceDataIndex = new int[cnt + 1];
                        if (sourceDataIndex_opt != null)
                        {
                            Array.Copy(sourceDataIndex_opt, sourceDataIndex, Math.Min(cnt + 1, sourceDataIndex_opt.Length));
                        }
                        sourceDataIndex[cnt] = i;
                        cnt++;
                    }
                }
                if (cnt > 0)
                {
                    // Second pass: source items flagged Registered or Deleted fill the recorded
                    // slots in order, and the loop stops once every slot is used. Continuing the
                    // example, with three such source items the first goes to slot 2, the second
                    // to slot 4, the third is ignored, and 2 is returned.
                    foreach (objOld.CTrackInfo item in sourceList)
                    {
                        if (j >= cnt)
                        {
                            break;
                        }
                        CObjEnumDefine.EEditFlag enumEditFlag = item.EditFlag;
                        if (enumEditFlag == CObjEnumDefine.EEditFlag.Registered ||
                            enumEditFlag == CObjEnumDefine.EEditFlag.Registered ||
                            enumEditFlag == CObjEnumDefine.EEditFlag.Deleted)
                        {
                            // ConvertItem updates the existing slot object in place, so its return
                            // value is not needed.
                            ConvertItem(item, destList[sourceDataIndex[j]]);
                            j++;
                        }
                    }
                }
            }
            return j;
        }

        /// <summary>
        /// 【処理】
        /// 部門管理情報の変換
        /// </summary>
        /// <param name="source">部門管理情報(管理情報)</param>
        /// <param name="dest">部門管理情報(ステータス情報)</param>
        /// <returns>部門管理情報(ステータス情報)</returns>
        public static objNew.CTrackInfo ConvertItem(objOld.CTrackInfo source, objNew.CTrackInfo dest)
        {
            // A null source returns null and leaves dest untouched.
            if (source == null)
            {
                return null;
            }
            if (dest == null)
            {
                dest = new objNew.CTrackInfo();
            }

            // trackSetting starts as null, so ConvertTrackSetting always creates a new setting
            // object, replacing any TrackSetting that dest already had.
            objNewPara.CTrackSetting trackSetting = null;
            objNew.CTrackInfo work = dest;
            work.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref trackSetting);
            // When source has no counter, dest keeps whatever TrackCounter it had. Otherwise a new
            // counter object replaces it, and each of its five lists is rebuilt from source.
            if (source.TrackCounter != null)
            {
                work.TrackCounter = new objNewPara.CTrackCounter();
                objNewPara.CTrackCounter limit = work.TrackCounter;
                limit.TrackID = source.TrackCounter.TrackID;
                limit.TrackType = source.TrackCounter.TrackType;
                int i = 0;

                //トータルカウンター
                limit.TotalCounterList = new objNewPara.CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                {
                    // TypeCount is declared inside the loop, so each source counter is converted
                    // into its own new object.
                    objNewPara.CTypeCounter TypeCount = null;
                    limit.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref TypeCount));
                }

                //コピーカウンター
                limit.CopyCounterList = new objNewPara.CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                {
                    objNewPara.CTypeCounter TypeCount = null;
                    limit.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref TypeCount));
                }

                //プリントカウンター
                limit.PrintCounterList = new objNewPara.CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                {
                    objNewPara.CTypeCounter TypeCount = null;
                    limit.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref TypeCount));
                }

                //スキャンファクスカウンター
                limit.ScanFaxCounterList = new objNewPara.CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                {
                    objNewPara.CTypeCounter TypeCount = null;
                    limit.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref TypeCount));
                }

                //トータルサイズカウンター
                limit.TotalSizeCounterList = new objNewPara.CSizeCounterCollection();
                for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                {
                    objNewPara.CSizeCounter SizeCount = null;
                    limit.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref SizeCount));
                }
            }
            work.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            work.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }
       /// <summary>
       /// Copies the track identity, password and limit settings into dest, creating it when null,
       /// and derives FunctionLimit's "...2" strings. The nested objects read from work, such as
       /// TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit and the custom
       /// patterns, must already exist on it. Only the "...2" strings of FunctionLimit are set; its
       /// other members keep their values.
       /// </summary>
       public static objNewPara.CTrackSetting ConvertTrackSetting(objOldPara.CTrackSetting source, ref objNewPara.CTrackSetting dest)
        {
            if (dest == null)
            {
                dest = new objNewPara.CTrackSetting();
            }

            objNewPara.CTrackSetting work = dest;
            work.TrackID = source.TrackID;
            work.TrackType = source.TrackType;
            work.TrackName = source.TrackName;
            work.TrackInfo = source.TrackInfo;
            work.EnableTrackPassword = source.EnableTrackPassword;
            work.TrackPassword = source.TrackPassword;

            //トータルプリント設定
            objNewPara.CTotalPrint total = work.TotalPrint;
            total.Limit = source.TotalPrint.Limit;
            total.IsLimitOn = source.TotalPrint.IsLimitOn;
            //白黒印刷設定
            objNewPara.CBwPrint bw = work.BwPrint;
            bw.IsLimitOn = source.BwPrint.IsLimitOn;
            bw.IsPrint = source.BwPrint.IsPrint;
            bw.Limit = source.BwPrint.Limit;
            //カラー印刷設定
            objNewPara.CColorPrint color = work.ColorPrint;
            color.IsLimitOn = source.ColorPrint.IsLimitOn;
            color.IsPrint = source.ColorPrint.IsPrint;
            color.Limit = source.ColorPrint.Limit;
            //カラー送信設定
            work.ColorSend.IsSend = source.ColorSend.IsSend;
            //ボックス登録可能数制限設定
            objNewPara.CTrackBoxLimit trackboxlimit = work.BoxNumberLimit;
            trackboxlimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            trackboxlimit.Limit = source.BoxNumberLimit.Limit;
            trackboxlimit.LimitOn = source.BoxNumberLimit.LimitOn;
            trackboxlimit.LimitValue = source.BoxNumberLimit.LimitValue;
            //ここから
            //「使用機能制限」設定
            objNewPara.CFunctionLimit limit = work.FunctionLimit;
            //コピー可能機能
            if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == true)
            {
                limit.EnableCopy2 = "All";
                limit.EnablePrintSend2 = "All";
                limit.EnablePrint2="All";
            }
            else if (source.ColorPrint.IsPrint == false && source.BwPrint.IsPrint == true)
            {
                limit.EnableCopy2 = "BlackOnly";
                limit.EnablePrintSend2 = "BlackOnly";
                limit.EnablePrint2 = "BlackOnly";
            }
            else if(source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == false)
            {
                limit.EnableCopy2 = "All";
                limit.EnablePrintSend2 = "All";
                limit.EnablePrint2 = "All";
            }
            else
            {
                limit.EnableCopy2 = "Off";
                limit.EnablePrintSend2 = "Off";
                limit.EnablePrint2 = "Off";
            }
            //ファクス送信可能機能      
            if (source.ColorSend.IsSend == true)
            {
                limit.EnableFaxSend2 = "All";
                limit.EnableScan2 = "All";
            }
            else
            {
                limit.EnableFaxSend2 = "BlackOnly";
                limit.EnableScan2 = "BlackOnly";
            }


            //コピー設定：カスタムパターン
            work.CopyCustomPattern.IsEnable = false;
            //スキャン設定：カスタムパターン
            work.ScanCustomPattern.IsEnable = false;
            //ここまで
            return dest;
        }

        /// <summary>
        /// Copies counter type and count into dest, creating it when null and handing the new
        /// object back through the ref; the same object is also returned.
        /// </summary>
        public static objNewPara.CTypeCounter ConvertTypeCounter(objOldPara.CTypeCounter source, ref objNewPara.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new objNewPara.CTypeCounter();
            }

            objNewPara.CTypeCounter work = dest;
            work.CounterType = source.CounterType;
            work.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// Same pattern as ConvertTypeCounter, applied to per-size counts keyed by SizeCode.
        /// </summary>
        public static objNewPara.CSizeCounter ConvertSizeCounter(objOldPara.CSizeCounter source, ref objNewPara.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new objNewPara.CSizeCounter();
            }

            objNewPara.CSizeCounter work = dest;
            work.SizeCode = source.SizeCode;
            work.Count = source.Count;

            return dest;
        }

    }

}
