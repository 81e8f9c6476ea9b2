/*
 * Converts V322 track records into their V79 form, either into a new collection or by overwriting
 * chosen entries of an existing V79 collection. Both collection paths go through ConvertItem.
 * ConvertItem builds a fresh track setting with ConvertTrackSetting, rebuilds the five counter
 * lists through ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag.
 * ConvertTrackSetting also derives the V79 string function limits from the V322 print and send
 * flags, with a separate rule set for monochrome-only devices. Every method is static and no state
 * is kept between calls.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V322toV79.Common;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V322toV79.UserAuth
{
    /// <summary>
    /// バージョン利用者認証変換クラス（単体）
    /// 登録利用者の変換を行う。
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// 登録部門コレクションList(既設機→新型機)
        /// </summary>
        /// <param name="sourceList">変換名簿</param>
        /// <param name="IsMonochrome">モノクロのみのデバイスか?</param>
        /// <returns></returns>
        public static DataObjectV79.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV322.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {
            // Each source item is converted into a newly created V79 item, and the results keep
            // the source order. A null source item makes ConvertItem return null, and that null is
            // passed to Add.
            DataObjectV79.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV79.Device.UserAuth.CTrackInfoCollection();
            foreach (DataObjectV322.Device.UserAuth.CTrackInfo objItem in sourceList)
            {
                destList.Add(ConvertItem(objItem, null, IsMonochrome));
            }
            return destList;
        }

        /// <summary>
        /// 登録名簿の上書きコレクションList(既設機→新型機)
        /// </summary>
        /// <param name="sourceList">変換名簿</param>
        /// <param name="destList">変換後名簿の参照</param>
        /// <param name="intStartIndex">上書きを開始するIndex</param>
        /// <param name="IsMonochrome">モノクロのみのデバイスか?</param>
        /// <returns>上書きした件数</returns>
        public static int MoveCollection(DataObjectV322.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV79.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {
            //適用CTrackIndex List作成
            int[] intTargetIndexList = null;
            int intTargetIndexCount = 0;
            int intSourceCount = 0;

            // Target slots are gathered only when intStartIndex lies inside destList. Otherwise
            // there are no targets, the source is never walked and 0 is returned.
            if (intStartIndex <= destList.Count - 1)
            {
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Only destination slots flagged Modified or Registered may be overwritten.
                    // Their indices are stored in ascending order, and the array grows by one
                    // element per hit.
                    switch (destList[i].EditFlag)
                    {
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                            Array.Resize(ref intTargetIndexList, intTargetIndexCount + 1);
                            intTargetIndexList[intTargetIndexCount] = i;
                            intTargetIndexCount++;
                            break;
                        default:
                            break;
                    }
                }
            }

            // Eligible source items (Registered, Appended or Deleted) are paired with the target
            // slots in order. Example: destList has 5 items, intStartIndex is 2, and the flags at
            // 2, 3 and 4 are Registered, another value and Modified, giving targets [2, 4]. With
            // three eligible source items, the first goes into slot 2, the second into slot 4, and
            // the loop stops before the third, returning 2.
            if (intTargetIndexCount > 0)
            {
                foreach (DataObjectV322.Device.UserAuth.CTrackInfo objItem in sourceList)
                {
                    // The walk stops as soon as every target slot is used. Surplus source items
                    // are ignored, so the return value never exceeds the number of targets.
                    if (intSourceCount >= intTargetIndexCount)
                    {
                        break;
                    }
                    switch (objItem.EditFlag)
                    {
                        case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered:
                        case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            // The return value is not kept, because ConvertItem writes into the
                            // destination item it is given, so the entry inside destList changes
                            // in place.
                            ConvertItem(objItem, destList[intTargetIndexList[intSourceCount]], IsMonochrome);
                            intSourceCount++;
                            break;
                        default:
                            break;
                    }
                }
            }
            return intSourceCount;
        }

        /// <summary>
        /// 登録部門変換処理(既設機→新型機)
        /// </summary>
        /// <param name="source">変換前部門</param>
        /// <param name="dest">変換後部門</param>
        /// <param name="IsMonochrome">モノクロのみのデバイスか?</param>
        /// <returns></returns>
        public static DataObjectV79.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV322.Device.UserAuth.CTrackInfo source, DataObjectV79.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
        {
            // A null source yields null, so no empty destination item is created for it.
            if (source == null) return null;

            if (dest == null) dest = new DataObjectV79.Device.UserAuth.CTrackInfo();

            DataObjectV79.Device.UserAuth.Parameter.CTrackSetting objTrackSetting = null;

            // The setting is always built on a new instance, so on overwrite the existing
            // dest.TrackSetting is replaced wholesale rather than merged. source.TrackSetting must
            // be non-null, because ConvertTrackSetting reads its members without a check.
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref objTrackSetting, IsMonochrome);

            // Without a source counter, the destination keeps whatever TrackCounter it already
            // had. Otherwise a new counter replaces it and all five lists are rebuilt from the
            // source, so old counter entries never survive an overwrite.
            if (source.TrackCounter != null)
            {
                dest.TrackCounter = new DataObjectV79.Device.UserAuth.Parameter.CTrackCounter();
                DataObjectV79.Device.UserAuth.Parameter.CTrackCounter objTrackCounter = dest.TrackCounter;

                //Trackカウンタ
                objTrackCounter.TrackID = source.TrackCounter.TrackID;
                objTrackCounter.TrackType = source.TrackCounter.TrackType;

                //トータルカウンタリスト
                objTrackCounter.TotalCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                // Each source list must be non-null because its Count is read; an empty list gives
                // an empty V79 list.
                for (int i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                {
                    // Passing a null local by ref makes ConvertTypeCounter create a separate
                    // element for each entry, so no element is shared between positions.
                    DataObjectV79.Device.UserAuth.Parameter.CTypeCounter obsTotalCounterItem = null;
                    objTrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref obsTotalCounterItem));
                }

                //コピーカウンタリスト
                objTrackCounter.CopyCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (int i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                {
                    DataObjectV79.Device.UserAuth.Parameter.CTypeCounter objCopyCounterItem = null;
                    objTrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref objCopyCounterItem));
                }

                //プリントカウンタリスト
                objTrackCounter.PrintCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (int i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                {
                    DataObjectV79.Device.UserAuth.Parameter.CTypeCounter objPrintCounterItem = null;
                    objTrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref objPrintCounterItem));
                }

                //スキャン／送信カウンタリスト
                objTrackCounter.ScanFaxCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (int i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                {
                    DataObjectV79.Device.UserAuth.Parameter.CTypeCounter objScanFaxCounterItem = null;
                    objTrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref objScanFaxCounterItem));
                }

                //トータルサイズカウンタリスト
                objTrackCounter.TotalSizeCounterList = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounterCollection();
                for (int i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                {
                    DataObjectV79.Device.UserAuth.Parameter.CSizeCounter objTotalSizeCounterItem = null;
                    objTrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref objTotalSizeCounterItem));
                }
            }

            //共通部
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            // The edit flag just set is translated from the V322 enum by CCommon.GetEditFlag. It
            // and the counter-clear request are written even when the source has no counter.
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// 登録部門取得情報変換処理
        /// </summary>
        /// <param name="source">変換前取得情報</param>
        /// <param name="dest">変換後取得情報</param>
        /// <returns></returns>
        public static DataObjectV79.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV322.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV79.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
        {
            // A null dest gets a new CTrackSetting, which is also handed back through ref. The
            // later writes go into its TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit,
            // FunctionLimit and custom pattern members, so those must already exist on the
            // instance.
            if (dest == null) dest = new DataObjectV79.Device.UserAuth.Parameter.CTrackSetting();

            DataObjectV79.Device.UserAuth.Parameter.CTrackSetting objTrackSetting = dest;

            //登録部門情報
            objTrackSetting.TrackID = source.TrackID;
            objTrackSetting.TrackType = source.TrackType;
            objTrackSetting.TrackName = source.TrackName;
            objTrackSetting.TrackInfo = source.TrackInfo;
            objTrackSetting.EnableTrackPassword = source.EnableTrackPassword;
            objTrackSetting.TrackPassword = source.TrackPassword;

            // Limits are copied into the sub-objects the destination already holds rather than
            // replacing those objects.
            DataObjectV79.Device.UserAuth.Parameter.CTotalPrint objTotalPrint = objTrackSetting.TotalPrint;
            objTotalPrint.Limit = source.TotalPrint.Limit;
            objTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            DataObjectV79.Device.UserAuth.Parameter.CBwPrint objBwPrint = objTrackSetting.BwPrint;
            objBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            objBwPrint.IsPrint = source.BwPrint.IsPrint;
            objBwPrint.Limit = source.BwPrint.Limit;

            DataObjectV79.Device.UserAuth.Parameter.CColorPrint objColorPrint = objTrackSetting.ColorPrint;
            objColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            objColorPrint.IsPrint = source.ColorPrint.IsPrint;
            objColorPrint.Limit = source.ColorPrint.Limit;

            objTrackSetting.ColorSend.IsSend = source.ColorSend.IsSend;

            DataObjectV79.Device.UserAuth.Parameter.CTrackBoxLimit objTrackBoxLimit = objTrackSetting.BoxNumberLimit;
            objTrackBoxLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            objTrackBoxLimit.Limit = source.BoxNumberLimit.Limit;
            objTrackBoxLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            objTrackBoxLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            DataObjectV79.Device.UserAuth.Parameter.CFunctionLimit objFunctionLimit = objTrackSetting.FunctionLimit;
            // On a monochrome-only device, copy, print and print-send are always "All". Scan and
            // fax send follow ColorSend: "All" when colour sending was allowed, "BlackOnly"
            // otherwise.
            if (IsMonochrome)
            {
                objFunctionLimit.EnableCopy2 = "All";
                objFunctionLimit.EnablePrint2 = "All";
                objFunctionLimit.EnablePrintSend2 = "All";
                // スキャン／FAX送信の制限を変換する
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
            }
            else
            {
                // On a colour device, copy, scan and print depend only on the print flags.
                // ColorPrint allowed gives "All" whatever BwPrint says, only BwPrint gives
                // "BlackOnly", and neither gives "Off". Example: ColorPrint.IsPrint false and
                // BwPrint.IsPrint true yield "BlackOnly" for all three.
                if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
                {
                    objFunctionLimit.EnableCopy2 = "All";
                    objFunctionLimit.EnableScan2 = "All";
                    objFunctionLimit.EnablePrint2 = "All";
                }
                else if (!source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
                {
                    objFunctionLimit.EnableCopy2 = "BlackOnly";
                    objFunctionLimit.EnableScan2 = "BlackOnly";
                    objFunctionLimit.EnablePrint2 = "BlackOnly";
                }
                else if (source.ColorPrint.IsPrint && !source.BwPrint.IsPrint)
                {
                    objFunctionLimit.EnableCopy2 = "All";
                    objFunctionLimit.EnableScan2 = "All";
                    objFunctionLimit.EnablePrint2 = "All";
                }
                else
                {
                    objFunctionLimit.EnableCopy2 = "Off";
                    objFunctionLimit.EnableScan2 = "Off";
                    objFunctionLimit.EnablePrint2 = "Off";
                }

                // Here fax send and print send follow ColorSend. So, unlike the monochrome branch,
                // print send can become "BlackOnly", while scan does not depend on ColorSend.
                if (source.ColorSend.IsSend)
                {
                    objFunctionLimit.EnableFaxSend2 = "All";
                    objFunctionLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    objFunctionLimit.EnableFaxSend2 = "BlackOnly";
                    objFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }

            //カスタムパターンは、常にオフを設定とする。
            objTrackSetting.CopyCustomPattern.IsEnable = false;
            // Copy and scan custom patterns are both switched off whatever the source held.
            objTrackSetting.ScanCustomPattern.IsEnable = false;


            return dest;
        }

        /// <summary>
        /// 登録部門カウンタ変換処理
        /// </summary>
        /// <param name="source">変換前カウンタ</param>
        /// <param name="dest">変換後カウンタ</param>
        /// <returns></returns>
        public static DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV322.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Through ref, a null caller variable receives the new counter. Only CounterType and
            // Count are copied, and source must be non-null.
            if (dest == null) dest = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounter();

            DataObjectV79.Device.UserAuth.Parameter.CTypeCounter objTypeCounter = dest;

            objTypeCounter.CounterType = source.CounterType;
            objTypeCounter.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// 登録部門サイズカウンタ変換処理
        /// </summary>
        /// <param name="source">変換前サイズカウンタ</param>
        /// <param name="dest">変換後サイズカウンタ</param>
        /// <returns></returns>
        public static DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV322.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Through ref, a null caller variable receives the new size counter. Only SizeCode and
            // Count are copied, and source must be non-null.
            if (dest == null) dest = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounter();

            DataObjectV79.Device.UserAuth.Parameter.CSizeCounter objSizeCounter = dest;

            objSizeCounter.SizeCode = source.SizeCode;
            objSizeCounter.Count = source.Count;

            return dest;
        }
    }
}
