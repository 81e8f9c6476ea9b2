/*
 * Converts v3.1 track records, with their settings and counters, into V716 track objects.
 * CreateCollection builds a new V716 list with one fresh item per source item. MoveCollection
 * instead writes source tracks into existing V716 list slots whose edit flag is Appended or
 * Registered, starting at a given index, and reports how many slots it filled. Both go through
 * ConvertItem, which rebuilds the track setting with ConvertTrackSetting and, when the source has
 * a counter, rebuilds each counter list with ConvertTypeCounter and ConvertSizeCounter.
 * ConvertTrackSetting also derives the V716 string function limits from the v3.1 print and send
 * permissions.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V31toV716.Common;
using DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V31toV716.UserAuth
{
    /// <summary>
    /// トラッククラスコンバートクラス
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// トラック情報リスト生成
        /// </summary>
        /// <param name="sourceList">トラック情報リスト(v3.1)</param>
        /// <returns name="CTrackInfoCollection">トラック情報リスト(V7.16)</returns>
        public static DataObjectV716.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV31.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // Each source item becomes a new V716 object because ConvertItem gets null as dest. A
            // null source item yields a null entry in the list.
            DataObjectV716.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV716.Device.UserAuth.CTrackInfoCollection();

            foreach (DataObjectV31.Device.UserAuth.CTrackInfo item in sourceList)
            {
                destList.Add(ConvertItem(item, null));
            }
            return destList;
        }

        /// <summary>
        /// トラック情報リスト変換
        /// </summary>
        /// <param name="sourceList">トラック情報リスト(v3.1)</param>
        /// <param name="destList">トラック情報リスト(v7.16)</param>
        /// <param name="intStartIndex">処理開始インデックス</param>
        /// <returns>処理カウント</returns>
        public static int MoveCollection(DataObjectV31.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV716.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // Positions in destList that may be overwritten, in ascending order. The array grows
            // as matching slots are found.
            int[] arrCreateIndexs = null;
            int intCount = 0;
            int intChangeCount = 0;

            // The list is only changed in place: the objects in its slots are overwritten, and the
            // ref parameter itself is never reassigned.
            DataObjectV716.Device.UserAuth.CTrackInfoCollection list = destList;

            // Nothing is done unless intStartIndex is within the list. A start index equal
            // to Count - 1 still fills that slot when it is free.
            if (intStartIndex <= list.Count - 1)
            {

                //入力されているインデックスを設定する
                for (int i = intStartIndex; i <= list.Count - 1; i++)
                {
                    // Only Appended and Registered slots are collected; slots with other flags are
                    // left untouched.
                    switch (list[i].EditFlag)
                    {
                        case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Registered:
                            {
                                var tempArray = arrCreateIndexs;
                                // Grows the array by one. The new array has intCount + 1 elements,
                                // and the old intCount values are copied in, because Math.Min
                                // picks the old array's length.
                                arrCreateIndexs = new int[intCount + 1];
                                if (tempArray != null)
                                    Array.Copy(tempArray, arrCreateIndexs, Math.Min(intCount + 1, tempArray.Length));
                                // 配列にアイテムを追加
                                arrCreateIndexs[intCount] = i;
                                intCount += 1;
                                break;
                            }
                    }
                }

                //変換を行う

                if (intCount > 0)
                {
                    //リストのカウント分ループする
                    foreach (DataObjectV31.Device.UserAuth.CTrackInfo item in sourceList)
                    {
                        // Once every free slot is filled, the remaining source tracks are not
                        // converted.
                        if (intChangeCount >= intCount)
                        {
                            break;
                        }
                        // Deleted source tracks, meaning those with any flag other than NoMethod,
                        // Add or Set, are skipped and use no slot.
                        switch (item.EditFlag)
                        {
                            case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended:
                                {
                                    // ConvertItem gets an existing slot object, so it writes into
                                    // that object and its return value is not needed. Example:
                                    // slots 2 and 4 were collected and the source has three
                                    // Registered or Appended tracks. The first goes into list[2],
                                    // the second into list[4], the third is not converted, and 2
                                    // is returned.
                                    ConvertItem(item, list[arrCreateIndexs[intChangeCount]]);
                                    //カウントを進める
                                    intChangeCount += 1;
                                    break;
                                }
                        }
                    }
                }
            }

            // Returns 0 when intStartIndex is past the end, when no slot qualifies or when no
            // source track qualifies.
            return intChangeCount;
        }

        /// <summary>
        /// トラック情報変換処理
        /// </summary>
        /// <param name="source">トラック情報(v3.1)</param>
        /// <param name="dest">トラック情報(v7.16)</param>
        /// <returns name="CTrackInfo">トラック情報(v7.16)</returns>
        public static DataObjectV716.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV31.Device.UserAuth.CTrackInfo source, DataObjectV716.Device.UserAuth.CTrackInfo dest)
        {
            // A null source gives null and leaves dest untouched.
            if (source == null) return null;

            if (dest == null)
            {
                dest = new DataObjectV716.Device.UserAuth.CTrackInfo();
            }

            DataObjectV716.Device.UserAuth.Parameter.CTrackSetting temptemp = null;
            // temptemp starts as null, so a new track setting always replaces any setting dest
            // already had.
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref temptemp);


            // Without a source counter, dest.TrackCounter is left as it was, so a reused dest
            // keeps its old counter.
            if (source.TrackCounter != null)
            {

                // The counter and each of its lists are new objects, so counters already in a
                // reused dest are discarded. Each list loop resets its holder to null so that
                // every entry is a separate object.
                dest.TrackCounter = new DataObjectV716.Device.UserAuth.Parameter.CTrackCounter();

                dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                int intNo = 0;


                dest.TrackCounter.TotalCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (intNo = 0; intNo <= source.TrackCounter.TotalCounterList.Count - 1; intNo++)
                {
                    DataObjectV716.Device.UserAuth.Parameter.CTypeCounter tempTypeCounter = null;
                    dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[intNo], ref tempTypeCounter));
                }

                dest.TrackCounter.CopyCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (intNo = 0; intNo <= source.TrackCounter.CopyCounterList.Count - 1; intNo++)
                {
                    DataObjectV716.Device.UserAuth.Parameter.CTypeCounter tempTypeCounter = null;
                    dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[intNo], ref tempTypeCounter));
                }

                dest.TrackCounter.PrintCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (intNo = 0; intNo <= source.TrackCounter.PrintCounterList.Count - 1; intNo++)
                {
                    DataObjectV716.Device.UserAuth.Parameter.CTypeCounter tempTypeCounter = null;
                    dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[intNo], ref tempTypeCounter));
                }



                dest.TrackCounter.ScanFaxCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (intNo = 0; intNo <= source.TrackCounter.ScanFaxCounterList.Count - 1; intNo++)
                {
                    DataObjectV716.Device.UserAuth.Parameter.CTypeCounter tempTypeCounter = null;
                    dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intNo], ref tempTypeCounter));
                }

                dest.TrackCounter.TotalSizeCounterList = new DataObjectV716.Device.UserAuth.Parameter.CSizeCounterCollection();

                for (intNo = 0; intNo <= source.TrackCounter.TotalSizeCounterList.Count - 1; intNo++)
                {
                    DataObjectV716.Device.UserAuth.Parameter.CSizeCounter tempSizeCounter = null;
                    dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intNo], ref tempSizeCounter));
                }

            }

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// トラック設定情報変換処理
        /// </summary>
        /// <param name="source">トラック設定情報(v3.1)</param>
        /// <param name="dest">トラック設定情報(v7.16)</param>
        /// <returns name="CTrackSetting" >トラック設定情報(v7.16)</returns>
        public static DataObjectV716.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV31.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV716.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV716.Device.UserAuth.Parameter.CTrackSetting();
            }
            // Source sub-objects such as TotalPrint, BwPrint and BoxNumberLimit are read without
            // null checks, so the v3.1 setting must contain them.
            dest.TrackID = source.TrackID;
            dest.TrackType = source.TrackType;
            dest.TrackName = source.TrackName;
            dest.TrackInfo = source.TrackInfo;
            dest.EnableTrackPassword = source.EnableTrackPassword;
            dest.TrackPassword = source.TrackPassword;

            dest.TotalPrint.Limit = source.TotalPrint.Limit;
            dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
            dest.BwPrint.Limit = source.BwPrint.Limit;

            dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
            dest.ColorPrint.Limit = source.ColorPrint.Limit;
            dest.ColorSend.IsSend = source.ColorSend.IsSend;

            dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            //OpenAPIに変換値
            var functionLimit = dest.FunctionLimit;

            // Print, copy and print-send limits depend on which kinds of printing are allowed.
            // Color allowed gives "All" whatever the black-and-white setting, only black-and-white
            // gives "BlackOnly", and neither gives "Off". Example: ColorPrint.IsPrint false with
            // BwPrint.IsPrint true lands in the second branch and sets all three to "BlackOnly".
            if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                //どちらも制限しないパターン
                functionLimit.EnableCopy2 = "All";
                functionLimit.EnablePrintSend2 = "All";
                functionLimit.EnablePrint2 = "All";
            }
            else if (!source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                //BWのみ制限するパターン
                functionLimit.EnableCopy2 = "BlackOnly";
                functionLimit.EnablePrintSend2 = "BlackOnly";
                functionLimit.EnablePrint2 = "BlackOnly";
            }
            else if (source.ColorPrint.IsPrint && !source.BwPrint.IsPrint)
            {
                //カラーのみ制限するパターン
                functionLimit.EnableCopy2 = "All";
                functionLimit.EnablePrintSend2 = "All";
                functionLimit.EnablePrint2 = "All";
            }
            else
            {
                //どちらも制限するパターン
                functionLimit.EnableCopy2 = "Off";
                functionLimit.EnablePrintSend2 = "Off";
                functionLimit.EnablePrint2 = "Off";
            }
            // Fax-send and scan never get "Off" here: allowed color sending gives "All", otherwise
            // they get "BlackOnly".
            if (source.ColorSend.IsSend)
            {
                //制限しないパターン
                functionLimit.EnableFaxSend2 = "All";
                functionLimit.EnableScan2 = "All";
            }
            else
            {
                //カラーを制限するパターン
                functionLimit.EnableFaxSend2 = "BlackOnly";
                functionLimit.EnableScan2 = "BlackOnly";
            }

            // Custom copy and scan patterns are always switched off, whatever dest held before.
            dest.CopyCustomPattern.IsEnable = false;
            dest.ScanCustomPattern.IsEnable = false;
            return dest;
        }

        /// <summary>
        /// 枚数カウンター情報変換処理
        /// </summary>
        /// <param name="source">枚数カウンター情報(v3.1)</param>
        /// <param name="dest">枚数カウンター情報(v7.16)</param>
        /// <returns name="CTypeCounter" >枚数カウンター情報(v7.16)</returns>
        public static DataObjectV716.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV31.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV716.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // A supplied counter object is reused; otherwise a new one is made. Only the type and
            // count are copied.
            if (dest == null)
            {
                dest = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounter();
            }
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// サイズカウンター情報変換処理
        /// </summary>
        /// <param name="source">サイズカウンター情報(v3.1)</param>
        /// <param name="dest">サイズカウンター情報(v7.16)</param>
        /// <returns name="CSizeCounter">サイズカウンター情報(v7.16)</returns>
        public static DataObjectV716.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV31.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV716.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Same pattern as ConvertTypeCounter: reuse or create, then copy the size code and
            // count.
            if (dest == null)
            {
                dest = new DataObjectV716.Device.UserAuth.Parameter.CSizeCounter();
            }
            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;
            return dest;
        }

    }
}
