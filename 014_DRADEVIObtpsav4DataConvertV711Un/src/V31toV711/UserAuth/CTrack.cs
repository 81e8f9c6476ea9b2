/*
 * Converts V31 track records, with their settings and usage counters, into V711 track records.
 * CreateCollection builds a new collection from every source item. MoveCollection instead writes
 * source items into existing destination slots marked Modified or Appended, from a start index
 * onward, and reports how many it filled. Both rely on ConvertItem, which converts one record
 * through ConvertTrackSetting and rebuilds its counter lists with ConvertTypeCounter and
 * ConvertSizeCounter. ConvertTrackSetting also derives the V711 text function limits from the
 * print and send permissions.
 */
using System;
using System.Xml.Serialization;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;
using CommonDefineV31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine;
using CommonDefineV711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine;
using SourceV31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth;
using DestinationV711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
using ParameterV31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter;
using ParameterV711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.UserAuth
{
    /// <summary>
    /// Stateless static converters; each call works only on the objects passed to it.
    /// </summary>
    public class CTrack
    {

        /// <summary>
        ///	DataObjectV31.Device.UserAuth.CTrackInfoCollectionを、DataObjectV711.Device.UserAuth.CTrackInfoCollectionに変換を行う
        /// </summary>
        /// <param name="sourceList">変換元CTrackInfoCollection</param>
        /// <returns>作成したCTrackInfoCollection</returns>
        public static DestinationV711.CTrackInfoCollection CreateCollection(SourceV31.CTrackInfoCollection sourceList)
        {
            // Each source item is converted into a fresh object, because ConvertItem receives a
            // null dest.
            DestinationV711.CTrackInfoCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfoCollection();

            foreach (SourceV31.CTrackInfo source in sourceList)
            {
                // A null source item adds a null entry, since ConvertItem returns null for it.
                destList.Add(ConvertItem(source, null));
            }

            return destList;
        }
        /// <summary>
        ///	DataObjectV31.Device.UserAuth.CTrackInfoCollectionを、目的のコレクションDataObjectV711.Device.UserAuth.CTrackInfoCollectionにマージする
        /// </summary>
        /// <param name="sourceList">変換元CTrackInfoCollection</param>
        /// <param name="destList">変換先のList</param>
        /// <param name="intStartIndex">コピー先の開始Index</param>
        /// <returns>新規に変換できたCTrackInfoオブジェクトの数</returns>
        public static int MoveCollection(SourceV31.CTrackInfoCollection sourceList,  ref DestinationV711.CTrackInfoCollection destList, int intStartIndex)
        {
            // arMove holds the destination indexes to overwrite and grows by one element for each
            // qualifying slot.
            int[] arMove = null;
            int nMoveCount = 0; //削除または追加の数
            int nConvCount = 0; //成功した変換数
            int i;

            // If intStartIndex is past the last element, nothing is scanned, destList is left
            // untouched and 0 is returned.
            DestinationV711.CTrackInfoCollection destCollection = destList;

            //開始位置が、最後じゃない限り
            if (intStartIndex <= destCollection.Count - 1)
            {
                //intStartIndexから最後までを検索
                for (i = intStartIndex; i <= destCollection.Count - 1; i++)
                {
                    // Only Modified and Appended destination slots are recorded, and every other
                    // flag is skipped. For example, with flags Registered, Appended, Modified and
                    // a start index of 0, indexes 1 and 2 are recorded.
                    switch (destCollection[i].EditFlag)
                    {
                        case CommonDefineV711.EEditFlag.Modified: //修正
                        case CommonDefineV711.EEditFlag.Appended: //新規
                            // The old array is copied into a new one that is one element longer;
                            // the Math.Min bound equals the old length, so every recorded position
                            // is kept.
                            int[] arTemp = arMove;
                            arMove = new int[nMoveCount + 1];
                            if (arTemp != null)
                                Array.Copy(arTemp, arMove, Math.Min(nMoveCount + 1, arTemp.Length));
                            arMove[nMoveCount] = i;
                            nMoveCount++;
                            break;
                    }
                }

                //変更が見付かったら
                if (nMoveCount > 0)
                {
                    //全部を調べる
                    foreach (SourceV31.CTrackInfo srcItem in sourceList)
                    {
                        // Stops as soon as every recorded slot has been filled.
                        if (nConvCount >= nMoveCount)
                            break;
                        //何もしない、修正、新規の場合のみ変換
                        switch (srcItem.EditFlag)
                        {
                            // Source items with any other edit flag are skipped and do not use up
                            // a slot.
                            case CommonDefineV31.EEditFlag.Registered: //無変更
                            case CommonDefineV31.EEditFlag.Modified: //修正
                            case CommonDefineV31.EEditFlag.Appended: //新規
                                // Source items are matched in order to the recorded positions.
                                // Convertible source items beyond the recorded positions are
                                // left unconverted.
                                DestinationV711.CTrackInfo wkTrackInfo = destCollection[arMove[nConvCount]];
                                // wkTrackInfo is a non-null object, so ConvertItem writes into the
                                // existing destination item and its return value is not needed;
                                // the slot's EditFlag is replaced by the converted source flag.
                                ConvertItem(srcItem, wkTrackInfo);
                                nConvCount++;
                                break;
                        }
                    }
                }
            }

            // The number of slots overwritten, which is never more than the number recorded.
            return nConvCount;
        }

        /// <summary>
        ///	DataObjectV31.Device.UserAuth.CTrackInfoを、DataObjectV711.Device.UserAuth.CTrackInfoに変換を行う
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換先オブジェクト</returns>
        public static DestinationV711.CTrackInfo ConvertItem(SourceV31.CTrackInfo source, DestinationV711.CTrackInfo dest)
        {
            // A null source yields null and leaves any supplied dest unchanged.
            if (source == null)
            {
                return (null);
            }

            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfo();
            }

            // Kept null so that ConvertTrackSetting always builds a new setting; the dest's
            // previous TrackSetting is replaced rather than updated.
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting destSetting = null;
            DestinationV711.CTrackInfo destTO = dest;

            //設定
            destTO.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref destSetting);

            //カウンタ
            if (source.TrackCounter != null)
            {
                // The counter is rebuilt as a new object with new lists on each call; when the
                // source has no counter, the dest's existing TrackCounter is left as it was.
                destTO.TrackCounter = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackCounter();
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackCounter destTrackCounter = destTO.TrackCounter;

                destTrackCounter.TrackID = source.TrackCounter.TrackID;
                destTrackCounter.TrackType = source.TrackCounter.TrackType;

                int intCnt = 0;
                destTrackCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                // Each list loop runs from 0 to Count - 1 inclusive, so an empty source list gives
                // an empty V711 list; destParameter is reset to null for each element so that
                // every counter is a new object.
                int intmaxintcnt = source.TrackCounter.TotalCounterList.Count - 1;
                intCnt = 0;
                for (; intCnt <= intmaxintcnt; intCnt++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter destParameter = null;
                    destTrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[intCnt], ref destParameter));
                }
                destTrackCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                int intmaxintcnt2 = source.TrackCounter.CopyCounterList.Count - 1;
                intCnt = 0;
                for (; intCnt <= intmaxintcnt2; intCnt++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter destParameter = null;
                    destTrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[intCnt], ref destParameter));
                }
                destTrackCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                int intmaxintcnt3 = source.TrackCounter.PrintCounterList.Count -1;
                intCnt = 0;
                for (; intCnt <= intmaxintcnt3; intCnt++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter destParameter = null;
                    destTrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[intCnt], ref destParameter));
                }
                destTrackCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                int intmaxintcnt4 = source.TrackCounter.ScanFaxCounterList.Count - 1;
                intCnt =0;
                for (; intCnt <= intmaxintcnt4; intCnt++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter destParameter = null;
                    destTrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intCnt], ref destParameter));
                }
                destTrackCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounterCollection();
                int intmaxintcnt5 = source.TrackCounter.TotalSizeCounterList.Count - 1;
                intCnt = 0;
                for (; intCnt <= intmaxintcnt5; intCnt++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter destParameter = null;
                    destTrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intCnt], ref destParameter));
                }
            }

            // The edit flag goes through the shared CCommon helper, and the counter-clear flag is
            // copied as is.
            destTO.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Common.CCommon.GetEditFlag(source.EditFlag);
            destTO.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }


        /// <summary>
        ///	ParameterV31.CTrackSetting を、ParameterV711.CTrackSettingに変換を行う
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先（省略できます。新規の場合、Null）</param>
        /// <returns>変換先オブジェクト</returns>
        public static DestinationV711.Parameter.CTrackSetting ConvertTrackSetting(ParameterV31.CTrackSetting source, ref DestinationV711.Parameter.CTrackSetting dest)
        {
            // Allocated only when dest is null; otherwise the given setting is overwritten and
            // returned.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting();
            }

            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting destTS = dest;

            // Identity, password and limit fields are copied with no conversion, since both
            // versions hold booleans for these flags.
            destTS.TrackID = source.TrackID;
            destTS.TrackType = source.TrackType;
            destTS.TrackName = source.TrackName;
            destTS.TrackInfo = source.TrackInfo;
            destTS.EnableTrackPassword = source.EnableTrackPassword;
            destTS.TrackPassword = source.TrackPassword;
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTotalPrint destTP = destTS.TotalPrint;

            destTP.Limit = source.TotalPrint.Limit;
            destTP.IsLimitOn = source.TotalPrint.IsLimitOn;

            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CBwPrint destBW = destTS.BwPrint;

            destBW.IsLimitOn = source.BwPrint.IsLimitOn;
            destBW.IsPrint = source.BwPrint.IsPrint;
            destBW.Limit = source.BwPrint.Limit;

            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CColorPrint destCP = destTS.ColorPrint;

            destCP.IsLimitOn = source.ColorPrint.IsLimitOn;
            destCP.IsPrint = source.ColorPrint.IsPrint;
            destCP.Limit = source.ColorPrint.Limit;

            destTS.ColorSend.IsSend = source.ColorSend.IsSend;

            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackBoxLimit destBX = destTS.BoxNumberLimit;

            destBX.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            destBX.Limit = source.BoxNumberLimit.Limit;
            // Both limit-flag pairs of the box number limit are copied; neither is derived from
            // the other.
            destBX.LimitOn = source.BoxNumberLimit.LimitOn;
            destBX.LimitValue = source.BoxNumberLimit.LimitValue;

            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CFunctionLimit destCF = destTS.FunctionLimit;

            //機能制限
            if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == true)
            {
                destCF.EnableCopy2 = "All";
                destCF.EnablePrintSend2 = "All";
                destCF.EnablePrint2 = "All";
            }
            else if (source.ColorPrint.IsPrint == false && source.BwPrint.IsPrint == true)
            {
                destCF.EnableCopy2 = "BlackOnly";
                destCF.EnablePrintSend2 = "BlackOnly";
                destCF.EnablePrint2 = "BlackOnly";
            }
            else if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == false)
            {
                destCF.EnableCopy2 = "All";
                destCF.EnablePrintSend2 = "All";
                destCF.EnablePrint2 = "All";
            }
            else
            {
                destCF.EnableCopy2 = "Off";
                destCF.EnablePrintSend2 = "Off";
                destCF.EnablePrint2 = "Off";
            }

            // Scan and fax send never become "Off" here: color send allowed gives "All", and
            // otherwise they get "BlackOnly".
            if (source.ColorSend.IsSend == true)
            {
                destCF.EnableFaxSend2 = "All";
                destCF.EnableScan2 = "All";
            }
            else
            {
                destCF.EnableFaxSend2 = "BlackOnly";
                destCF.EnableScan2 = "BlackOnly";
            }

            // Custom copy and scan patterns are always switched off in the converted setting.
            destTS.CopyCustomPattern.IsEnable = false;
            destTS.ScanCustomPattern.IsEnable = false;


            //戻り値
            return dest;
        }


        /// <summary>
        ///	ParameterV31.CTypeCounter を、ParameterV711.CTypeCounterに変換を行う
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先（省略できます。新規の場合、Null）</param>
        /// <returns>変換先オブジェクト</returns>
        public static DestinationV711.Parameter.CTypeCounter ConvertTypeCounter(ParameterV31.CTypeCounter source, ref DestinationV711.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter();
            }

            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter destTC = dest;

            // Counter type and count are copied unchanged.
            destTC.CounterType = source.CounterType;
            destTC.Count = source.Count;

            return dest;
        }


        /// <summary>
        ///	ParameterV31.CSizeCounter を、ParameterV711.CSizeCounterに変換を行う
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先（省略できます。新規の場合、Null）</param>
        /// <returns>変換先オブジェクト</returns>
        public static DestinationV711.Parameter.CSizeCounter ConvertSizeCounter(ParameterV31.CSizeCounter source, ref DestinationV711.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter();
            }

            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter destSC = dest;

            // Size code and count are copied unchanged.
            destSC.SizeCode = source.SizeCode;
            destSC.Count = source.Count;

            return dest;
        }
    }

}
