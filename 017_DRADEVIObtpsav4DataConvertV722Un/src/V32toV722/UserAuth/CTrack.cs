/*
 * Converts V3.2 track records and their collections into V7.2 form. CreateCollection builds a new
 * collection by converting every source item. MoveCollection writes source items into existing
 * destination items flagged Modified or Deleted, starting at a given index. ConvertItem handles
 * one record: it rebuilds the track setting through ConvertTrackSetting, rebuilds the counter
 * lists through ConvertTypeCounter and ConvertSizeCounter when a counter block exists, and maps
 * the edit flag.
 */
using System;
using DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V32toV722.UserAuth
{
    /// <summary>
    /// 1.2.2.15	トラック情報(CTrackInfoCollection型)
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// コレクションを新規作成
        /// </summary>
        /// <param name="sourceList">変換元コレクションオブジェクト</param>
        /// <returns>変換後のコレクションオブジェクト</returns>
        public static DataObjectV722.Device.UserAuth.CTrackInfoCollection
            CreateCollection(DataObjectV32.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            //作成先を作成
            DataObjectV722.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV722.Device.UserAuth.CTrackInfoCollection();

            // Each source item is converted into a new object, because ConvertItem receives no
            // destination. A null source item becomes a null entry in the result, and an empty
            // source gives an empty collection.
            foreach (DataObjectV32.Device.UserAuth.CTrackInfo sourceItem in sourceList)
            {
                DataObjectV722.Device.UserAuth.CTrackInfo buf = ConvertItem(sourceItem, null);
                destList.Add(buf);
            }

            return destList;
        }


        /// <summary>
        /// EditFlagを確認した上でコレクションを変換
        /// </summary>
        /// <param name="sourceList">変換元コレクションオブジェクト</param>
        /// <param name="destList">変換先コレクションオブジェクト</param>
        /// <param name="intStartIndex">変換を開始するインスタンスのインデックス</param>
        /// <returns>変換成功→変換した回数</returns>
        public static int
            MoveCollection(DataObjectV32.Device.UserAuth.CTrackInfoCollection sourceList,
            ref DataObjectV722.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            //更新・削除フラグが立っているもの(未変更のものも含む)の記憶用配列
            int[] intArrayUpdateOrDelete = null;
            // Counts the slots collected so far. It also sets the size of the next array and caps
            // the write loop below.
            int intUpdateOrDeleteCounter = 0;
            int i = 0;
            int j = 0;

            //for文用にすり替え
            DataObjectV722.Device.UserAuth.CTrackInfoCollection tempDest = destList;

            // A start index past the last element, or an empty list, converts nothing and
            // returns 0.
            if (intStartIndex < tempDest.Count)
            {
                #region 更新・削除を行うべきインスタンスを取得し、インデックスを記憶する
                //更新・削除対象を取得する
                int intCount = tempDest.Count - 1;
                // Only destination items from intStartIndex onward are scanned. The array grows by
                // one for each match and keeps the earlier indexes, so it lists the matching
                // positions in ascending order.
                for (i = intStartIndex; i <= intCount; i++)
                {
                    //更新・削除を行おうとするのならば
                    DataObjectV722.Device.Common.CEnumDefine.EEditFlag enmEditFlag = tempDest[i].EditFlag;
                    if (enmEditFlag == DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Modified
                        || enmEditFlag == DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Deleted)
                    {
                        //配列に一時的な場合にそなえて退避させる
                        int[] tempIndex = intArrayUpdateOrDelete;
                        //配列再生成
                        intArrayUpdateOrDelete = new int[intUpdateOrDeleteCounter + 1];
                        //配列に一時的な場合にそなえて退避させる
                        if (tempIndex != null)
                        {
                            // At this point tempIndex has exactly intUpdateOrDeleteCounter
                            // elements, so Math.Min copies all of them and leaves the new last
                            // slot free for the current index.
                            Array.Copy(tempIndex, intArrayUpdateOrDelete,
                                Math.Min(intUpdateOrDeleteCounter + 1, tempIndex.Length));
                        }
                        //記憶用配列に更新・削除用のインデックスを記憶しておく
                        intArrayUpdateOrDelete[intUpdateOrDeleteCounter] = i;
                        //カウンタ更新
                        intUpdateOrDeleteCounter++;
                    }
                }

                #endregion

                // For example, with intStartIndex 1 and dest items 2 and 4 flagged Modified or
                // Deleted, the array is {2, 4}. The first source item flagged Registered, Modified
                // or Appended is written into dest[2], the second into dest[4], and 2 is returned.
                // If only one source item qualifies, dest[4] is left untouched and 1 is returned.
                if (intUpdateOrDeleteCounter > 0)
                {
                    //インスタンスの対象にして記憶していたインスタンスを変換し、コレクションを更新する
                    foreach (DataObjectV32.Device.UserAuth.CTrackInfo sourceItem in sourceList)
                    {
                        // Stops once every collected slot has been filled.
                        if (j >= intUpdateOrDeleteCounter)
                        {
                            break;
                        }
                        DataObjectV32.Device.Common.CEnumDefine.EEditFlag enmEditFlag = sourceItem.EditFlag;
                        // Source items with any other flag are skipped and do not use up a slot.
                        if (enmEditFlag == DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                            || enmEditFlag == DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                            || enmEditFlag == DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended)
                        {
                            // If more source items qualify than slots were collected, the rest
                            // are not written.
                            ConvertItem(sourceItem, tempDest[intArrayUpdateOrDelete[j]]);
                            j++;
                        }
                    }
                }
            }

            // Counts the writes actually made, which can be fewer than the slots collected.
            return j;
        }


        /// <summary>
        /// インスタンス変換
        /// </summary>
        /// <param name="source">変換元メンバクラス</param>
        /// <param name="dest">変換先メンバクラス</param>
        /// <returns>変換済みのインスタンス</returns>
        public static DataObjectV722.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV32.Device.UserAuth.CTrackInfo source,
            DataObjectV722.Device.UserAuth.CTrackInfo dest)
        {
            //ソースがnullの場合はnullを返す
            if (source == null)
            {
                // A null source returns null without touching dest.
                return null;
            }

            //インスタンスの作成
            if (dest == null)
            {
                // dest is not passed by ref, so a newly created instance reaches the caller only
                // through the return value. MoveCollection passes existing items and ignores the
                // return value.
                dest = new DataObjectV722.Device.UserAuth.CTrackInfo();
            }

            DataObjectV722.Device.UserAuth.Parameter.CTrackSetting tempTrackSetting = null;

            //読み書き用ように変換
            DataObjectV722.Device.UserAuth.CTrackInfo tempDest = dest;
            // tempTrackSetting is null, so ConvertTrackSetting always creates a new setting
            // object, which replaces any TrackSetting dest already had.
            tempDest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref tempTrackSetting);

            #region 内部のクラスをインスタンス作成時にそのプロパティも作成するのでif文で掃う
            //パワーポイントのひことで変換してつくっていきます


            //集計情報が存在する場合
            if (source.TrackCounter != null)
            {
                // The counter block is replaced only when the source has one; with no source
                // counter, dest keeps its existing TrackCounter. Each of the five lists below is
                // rebuilt from empty, with one converted entry per source entry in the same order.
                tempDest.TrackCounter = new DataObjectV722.Device.UserAuth.Parameter.CTrackCounter();

                //気をつけて変換するべきところ
                DataObjectV722.Device.UserAuth.Parameter.CTrackCounter trackCounter = tempDest.TrackCounter;
                trackCounter.TrackID = source.TrackCounter.TrackID;
                trackCounter.TrackType = source.TrackCounter.TrackType;

                //TotalCounterList
                int i = 0;
                int j = 0;
                int k = 0;
                int l = 0;
                int m = 0;
                trackCounter.TotalCounterList = new DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();
                int intTotalCounterList = source.TrackCounter.TotalCounterList.Count - 1;
                for (i = 0; i <= intTotalCounterList; i++)
                {
                    // Passing a fresh null each time makes the converter create a new counter
                    // object for every entry.
                    DataObjectV722.Device.UserAuth.Parameter.CTypeCounter tempCreateItem = null;
                    trackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref tempCreateItem));
                }

                //CopyCounterList
                trackCounter.CopyCounterList = new DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();
                int intCopyCounterList = source.TrackCounter.CopyCounterList.Count - 1;
                for (j = 0; j <= intCopyCounterList; j++)
                {
                    DataObjectV722.Device.UserAuth.Parameter.CTypeCounter temCreateItem = null;
                    trackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[j], ref temCreateItem));
                }

                //PrintCounterList
                trackCounter.PrintCounterList = new DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();
                int intPrintCounterList = source.TrackCounter.PrintCounterList.Count - 1;
                for (k = 0; k <= intPrintCounterList; k++)
                {
                    DataObjectV722.Device.UserAuth.Parameter.CTypeCounter tempCreateItem = null;
                    trackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[k], ref tempCreateItem));
                }

                //ScanFaxCounterList
                trackCounter.ScanFaxCounterList = new DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();
                int intScanFaxCounterList = source.TrackCounter.ScanFaxCounterList.Count - 1;
                for (l = 0; l <= intScanFaxCounterList; l++)
                {
                    DataObjectV722.Device.UserAuth.Parameter.CTypeCounter tempCreateItem = null;
                    trackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[l], ref tempCreateItem));
                }

                //TotalSizeCounterList
                trackCounter.TotalSizeCounterList = new DataObjectV722.Device.UserAuth.Parameter.CSizeCounterCollection();
                int intTotalSizeCounterList = source.TrackCounter.TotalSizeCounterList.Count - 1;
                for (m = 0; m <= intTotalSizeCounterList; m++)
                {
                    DataObjectV722.Device.UserAuth.Parameter.CSizeCounter tempCreateItem = null;
                    trackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[m], ref tempCreateItem));
                }

            }



            //編集状況を追加
            tempDest.EditFlag = DataConvertV722.UnityToUnity.V32toV722.Common.CCommon.GetEditFlag(source.EditFlag);

            // The counter-clear flag is copied unchanged, for new and reused destinations alike.
            tempDest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            #endregion

            return dest;
        }

        /// <summary>
        /// トラック情報の変換
        /// </summary>
        /// <param name="source">変換元(V3.2準拠)オブジェクト</param>
        /// <param name="dest">変換先(V7.2準拠)オブジェクト</param>
        /// <returns>変換後(V7.2)オブジェクト</returns>
        public static DataObjectV722.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV32.Device.UserAuth.Parameter.CTrackSetting source,
            ref DataObjectV722.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            //変換先が作成されていない場合は作成する
            if (dest == null)
            {
                //インスタンスの作成
                dest = new DataObjectV722.Device.UserAuth.Parameter.CTrackSetting();
            }


            #region 内部のクラスをインスタンス作成時にそのプロパティも作成するのでif文で掃う
            //パワーポイントのひことで変換してつくっていきます

            DataObjectV722.Device.UserAuth.Parameter.CTrackSetting tempDst = dest;

            // The code below writes into dest's TotalPrint, BwPrint, ColorPrint, ColorSend,
            // BoxNumberLimit, FunctionLimit and custom-pattern objects, so those must already
            // exist on it. The limit switches are copied directly, with no ChengeBoolean step.
            tempDst.TrackID = source.TrackID;

            tempDst.TrackType = source.TrackType;

            tempDst.TrackName = source.TrackName;

            tempDst.TrackInfo = source.TrackInfo;

            tempDst.EnableTrackPassword = source.EnableTrackPassword;

            tempDst.TrackPassword = source.TrackPassword;

            DataObjectV722.Device.UserAuth.Parameter.CTotalPrint totalPrint = tempDst.TotalPrint;
            totalPrint.Limit = source.TotalPrint.Limit;
            totalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            DataObjectV722.Device.UserAuth.Parameter.CBwPrint bwPrint = tempDst.BwPrint;
            bwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            bwPrint.IsPrint = source.BwPrint.IsPrint;
            bwPrint.Limit = source.BwPrint.Limit;

            DataObjectV722.Device.UserAuth.Parameter.CColorPrint colorPrint = tempDst.ColorPrint;
            colorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            colorPrint.IsPrint = source.ColorPrint.IsPrint;
            colorPrint.Limit = source.ColorPrint.Limit;

            tempDst.ColorSend.IsSend = source.ColorSend.IsSend;

            DataObjectV722.Device.UserAuth.Parameter.CTrackBoxLimit boxNumberLimit = tempDst.BoxNumberLimit;
            boxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            boxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            boxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            boxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            DataObjectV722.Device.UserAuth.Parameter.CFunctionLimit functionLimit = tempDst.FunctionLimit;

            // The copy, print-send and print levels share one rule. Colour print on gives "All"
            // whatever the black-and-white switch is, black-and-white alone gives "BlackOnly", and
            // neither gives "Off". For example, ColorPrint.IsPrint true with BwPrint.IsPrint false
            // reaches the third branch and still yields "All".
            if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                //3つがオン
                functionLimit.EnableCopy2 = "All";
                functionLimit.EnablePrintSend2 = "All";
                functionLimit.EnablePrint2 = "All";
            }
            else if (source.ColorPrint.IsPrint == false && source.BwPrint.IsPrint)
            {
                //Color以外のオプションはオフ
                functionLimit.EnableCopy2 = "BlackOnly";
                functionLimit.EnablePrintSend2 = "BlackOnly";
                functionLimit.EnablePrint2 = "BlackOnly";
            }
            else if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint == false)
            {
                //Bw以外がオン
                functionLimit.EnableCopy2 = "All";
                functionLimit.EnablePrintSend2 = "All";
                functionLimit.EnablePrint2 = "All";
            }
            else
            {
                //全てオフ
                functionLimit.EnableCopy2 = "Off";
                functionLimit.EnablePrintSend2 = "Off";
                functionLimit.EnablePrint2 = "Off";
            }

            // The fax and scan levels follow only the colour-send switch and are never "Off" here.
            if (source.ColorSend.IsSend)
            {
                //ファックスもスキャンもカラーの場合
                functionLimit.EnableFaxSend2 = "All";
                functionLimit.EnableScan2 = "All";
            }
            else
            {
                //ファックスもスキャンもモノクロの場合
                functionLimit.EnableFaxSend2 = "BlackOnly";
                functionLimit.EnableScan2 = "BlackOnly";
            }

            // Both custom patterns are always disabled, whatever dest held before.
            tempDst.CopyCustomPattern.IsEnable = false;
            tempDst.ScanCustomPattern.IsEnable = false;
            #endregion

            return dest;
        }

        /// <summary>
        /// ユーザーの集計枚数情報
        /// </summary>
        /// <param name="source">変換元(V3.2)オブジェクト</param>
        /// <param name="dest">変換先(V7.2)オブジェクト</param>
        /// <returns>変換後(V7.2)オブジェクト</returns>
        public static DataObjectV722.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV32.Device.UserAuth.Parameter.CTypeCounter source,
            ref DataObjectV722.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            //変換先が作成されていない場合は作成する
            if (dest == null)
            {
                //インスタンスの作成
                dest = new DataObjectV722.Device.UserAuth.Parameter.CTypeCounter();
            }

            #region 内部のクラスをインスタンス作成時にそのプロパティも作成するのでif文で掃う
            //パワーポイントのひことで変換してつくっていきます

            DataObjectV722.Device.UserAuth.Parameter.CTypeCounter tempDst = dest;

            // Counter type and count are copied unchanged into the supplied counter, or into a new
            // one that is handed back through the ref when dest is null.
            tempDst.CounterType = source.CounterType;

            tempDst.Count = source.Count;

            #endregion

            return dest;
        }


        /// <summary>
        /// ユーザーの集計情報のサイズ情報
        /// </summary>
        /// <param name="source">変換元(V3.2)オブジェクト</param>
        /// <param name="dest">変換先(V7.2)オブジェクト</param>
        /// <returns>変換後(V7.2)オブジェクト</returns>
        public static DataObjectV722.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV32.Device.UserAuth.Parameter.CSizeCounter source,
            ref DataObjectV722.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            //変換先が作成されていない場合は作成する
            if (dest == null)
            {
                //インスタンスの作成
                dest = new DataObjectV722.Device.UserAuth.Parameter.CSizeCounter();
            }

            #region 内部のクラスをインスタンス作成時にそのプロパティも作成するのでif文で掃う
            //パワーポイントのひことで変換してつくっていきます

            DataObjectV722.Device.UserAuth.Parameter.CSizeCounter tempDst = dest;
            // Size code and count are copied unchanged into the supplied size counter, or into a
            // newly created one.
            tempDst.SizeCode = source.SizeCode;
            tempDst.Count = source.Count;

            #endregion

            return dest;
        }

    }

}
