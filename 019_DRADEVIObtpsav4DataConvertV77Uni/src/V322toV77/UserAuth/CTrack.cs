/*
 * Converts V322 card-authentication track records into V77 track records, covering settings, usage
 * counters, edit flag and counter-clear flag. CreateCollection builds a fresh V77 list by running
 * ConvertItem on every source item. MoveCollection instead overwrites V77 entries already in a
 * list, pairing them in order with qualifying source items. ConvertItem hands settings to
 * ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter, and it
 * maps the edit flag through CCommon.GetEditFlag. The caller's IsMonochrome value decides how the
 * V322 print and send permissions become the V77 function-limit strings.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DataDefineV322 = DRADEVIO.bt.psa.v4.DataObjectV322;
using DataDefineV77 = DRADEVIO.bt.psa.v4.DataObjectV77;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V322toV77.UserAuth
{
    /// <summary>
    /// カード認証のトラック情報クラスをV77に変換するクラスです。
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// CTrackInfoCollectionオブジェクト生成
        /// </summary>
        /// <param name="sourceList">変換元となるCTrackInfoCollectionオブジェクト</param>
        /// <param name="IsMonochrome">モノクロ機かどうか(true:モノクロ, false:カラー)</param>
        /// <returns>V77のCTrackInfoCollectionオブジェクト</returns>
        public static DataDefineV77.Device.UserAuth.CTrackInfoCollection CreateCollection(DataDefineV322.Device.UserAuth.CTrackInfoCollection sourceList,
                                                                                           bool IsMonochrome)
        {
            // Every call returns a new collection, and sourceList is only read. Each element is
            // converted with a null dest, so ConvertItem allocates a separate V77 item for it. A
            // null element comes back from ConvertItem as null, and that null is passed to Add.
            DataDefineV77.Device.UserAuth.CTrackInfoCollection collection = new DataDefineV77.Device.UserAuth.CTrackInfoCollection();

            foreach (DataDefineV322.Device.UserAuth.CTrackInfo item in sourceList)
            {
                collection.Add(ConvertItem(item, null, IsMonochrome));
            }

            return collection;
        }

        /// <summary>
        /// 別Collectionに格納されているCTrackInfo要素のうち、編集時のみ元のCollectionに移動させる。
        /// </summary>
        /// <param name="sourceList">変更元となるCTrackInfoCollectionオブジェクト</param>
        /// <param name="destList">移動先のCTrackInfoCollectionオブジェクト</param>
        /// <param name="intStartIndex">移動先の開始Index</param>
        /// <param name="IsMonochrome">モノクロ機かどうか(true:モノクロ, false:カラー)</param>
        /// <returns>移動したバッチの件数</returns>
        public static int MoveCollection(DataDefineV322.Device.UserAuth.CTrackInfoCollection sourceList,
                                         ref DataDefineV77.Device.UserAuth.CTrackInfoCollection destList,
                                         int intStartIndex, bool IsMonochrome)
        {
            // moveTargetIndexList gathers the destination indexes to overwrite, and moreNum counts
            // them. seq counts the source items applied so far and is also the return value.
            int[] moveTargetIndexList = null;
            int moreNum = 0;
            int seq = 0;

            // convertedList is the same object as destList, so the matching items are changed in
            // place. The method never assigns destList itself.
            DataDefineV77.Device.UserAuth.CTrackInfoCollection convertedList = destList;

            // The scan runs only when at least one item lies at or after intStartIndex. For
            // example, with Count 5, start 4 scans index 4, while start 5 skips everything and
            // returns 0.
            if (intStartIndex <= convertedList.Count - 1)
            {
                // 移動元と移動先とを比較し、変更(Edit)、変更→削除(EditDelete)のインデックスを取得する
                for (int i = intStartIndex; i <= convertedList.Count - 1; i++)
                {
                    // Only destination entries whose V77 edit flag equals Modified are recorded as
                    // targets. Entries before intStartIndex are never looked at.
                    var flag = convertedList[i].EditFlag;
                    if (flag == DataDefineV77.Device.Common.CEnumDefine.EEditFlag.Modified ||
                        flag == DataDefineV77.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        int[] objParameterTmp = moveTargetIndexList;
                        // The index array grows by one slot per match. The old array is copied
                        // into a new array one element longer, then the current index goes into
                        // the last slot. Example: matches at indexes 2 and 4 take the array from
                        // [2] to [2, 4] and moreNum to 2.
                        moveTargetIndexList = new int[moreNum + 1];

                        if (objParameterTmp != null)
                        {
                            // At this point moreNum equals the old array's length, so Math.Min
                            // yields that length and every earlier index is carried over.
                            Array.Copy(objParameterTmp, moveTargetIndexList, Math.Min(moreNum + 1, objParameterTmp.Length));
                        }

                        moveTargetIndexList[moreNum] = i;
                        moreNum++;
                    }
                }

                // 該当項目を取得し、変更先に上書きする
                if (moreNum > 0)
                {
                    // Source items are paired with targets in order: the first qualifying source
                    // item overwrites the first recorded index, the second the second, and so on.
                    // A source item qualifies when its V322 flag is Registered, Appended or
                    // Modified. Other items are skipped and use up no target.
                    foreach (DataDefineV322.Device.UserAuth.CTrackInfo item in sourceList)
                    {
                        var flag = item.EditFlag;
                        if (flag == DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered ||
                            flag == DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended ||
                            flag == DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified)
                        {
                            // The loop stops once every recorded target is filled, so further
                            // qualifying items are ignored. Example: 2 targets and 3 qualifying
                            // items apply only the first two, and the method returns 2. If fewer
                            // items qualify, the leftover targets keep their contents and the
                            // result is below moreNum.
                            if (seq >= moreNum)
                            {
                                break;
                            }

                            // Passing the existing V77 item as dest makes ConvertItem overwrite
                            // that object, so its return value is not needed.
                            ConvertItem(item, convertedList[moveTargetIndexList[seq]], IsMonochrome);
                            seq++;
                        }
                    }
                }
            }

            return seq;
        }

        /// <summary>
        /// CTrackInfoオブジェクト生成
        /// </summary>
        /// <param name="source">変換元のCTrackInfoオブジェクト</param>
        /// <param name="dest">変換先のCTrackInfoオブジェクト</param>
        /// <param name="IsMonochrome">モノクロ機かどうか(true:モノクロ, false:カラー)</param>
        /// <returns>V77のCTrackInfoオブジェクト</returns>
        public static DataDefineV77.Device.UserAuth.CTrackInfo ConvertItem(DataDefineV322.Device.UserAuth.CTrackInfo source,
                                                                           DataDefineV77.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
        {
            // A null source yields null, and no empty V77 item is built for it.
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new DataDefineV77.Device.UserAuth.CTrackInfo();
            }

            // objTrackSetting starts as null, so ConvertTrackSetting always builds a new settings
            // object, and that object replaces dest.TrackSetting. source.TrackSetting is read
            // there directly and must be non-null.
            DataDefineV77.Device.UserAuth.Parameter.CTrackSetting objTrackSetting = null;

            dest.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, ref objTrackSetting, IsMonochrome);

            // Counters are rebuilt only when the source has them. Otherwise dest keeps the
            // TrackCounter it already held.
            if (source.TrackCounter != null)
            {
                // A new counter object and five new lists replace any existing ones, so counters
                // are never merged. Each V77 list ends up with exactly the source entries, in
                // source order. All five source lists must be non-null.
                dest.TrackCounter = new DataDefineV77.Device.UserAuth.Parameter.CTrackCounter();

                dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                int numberIndex;

                dest.TrackCounter.TotalCounterList = new DataDefineV77.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (numberIndex = 0; numberIndex <= source.TrackCounter.TotalCounterList.Count - 1; numberIndex++)
                {
                    // objTC is reset to null for every element, so ConvertTypeCounter allocates a
                    // distinct V77 counter per entry instead of refilling one shared object.
                    DataDefineV77.Device.UserAuth.Parameter.CTypeCounter objTC = null;
                    dest.TrackCounter.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList[numberIndex], ref objTC));
                }

                dest.TrackCounter.CopyCounterList = new DataDefineV77.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (numberIndex = 0; numberIndex <= source.TrackCounter.CopyCounterList.Count - 1; numberIndex++)
                {
                    DataDefineV77.Device.UserAuth.Parameter.CTypeCounter objTC = null;
                    dest.TrackCounter.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList[numberIndex], ref objTC));
                }

                dest.TrackCounter.PrintCounterList = new DataDefineV77.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (numberIndex = 0; numberIndex <= source.TrackCounter.PrintCounterList.Count - 1; numberIndex++)
                {
                    DataDefineV77.Device.UserAuth.Parameter.CTypeCounter objTC = null;
                    dest.TrackCounter.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList[numberIndex], ref objTC));
                }

                dest.TrackCounter.ScanFaxCounterList = new DataDefineV77.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (numberIndex = 0; numberIndex <= source.TrackCounter.ScanFaxCounterList.Count - 1; numberIndex++)
                {
                    DataDefineV77.Device.UserAuth.Parameter.CTypeCounter objTC = null;
                    dest.TrackCounter.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[numberIndex], ref objTC));
                }

                dest.TrackCounter.TotalSizeCounterList = new DataDefineV77.Device.UserAuth.Parameter.CSizeCounterCollection();
                for (numberIndex = 0; numberIndex <= source.TrackCounter.TotalSizeCounterList.Count - 1; numberIndex++)
                {
                    // Size counters follow the same rule, with a fresh objSC per entry so that
                    // each list slot holds its own object.
                    DataDefineV77.Device.UserAuth.Parameter.CSizeCounter objSC = null;
                    dest.TrackCounter.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[numberIndex], ref objSC));
                }
            }

            // The V322 and V77 edit flags are separate enum types, so the shared CCommon helper
            // translates the value between them. The counter-clear flag is copied unchanged.
            dest.EditFlag = DataConvertV77.UnityToUnity.V322toV77.Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// Copies V322 track settings field by field into a V77 settings object, then derives the
        /// V77 function-limit strings and turns off both custom patterns. A null dest is allocated,
        /// and dest is returned. The nested objects on dest, such as TotalPrint, BwPrint,
        /// FunctionLimit and CopyCustomPattern, are written through without being created, so they
        /// must already exist. source and every nested part it reads must be non-null.
        /// </summary>
        public static DataDefineV77.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataDefineV322.Device.UserAuth.Parameter.CTrackSetting source,
                                                                                                ref DataDefineV77.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
        {
            if (dest == null)
            {
                dest = new DataDefineV77.Device.UserAuth.Parameter.CTrackSetting();
            }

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

            #region 機能制限設定
            // limitValue refers to dest.FunctionLimit itself, so setting its properties changes
            // dest directly.
            var limitValue = dest.FunctionLimit;

            // カラー機は最初から新機能に変換する
            if (!IsMonochrome)
            {
                // PrintがカラーかつBWならALL、Printがカラーのみ(BW無し)ならAll、PrintがBWのみ(カラー無し)ならBlackOnly、Print無しならOff
                if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
                {
                    // On a colour device, copy, scan and print share one value derived from the
                    // two print permissions. Any colour permission gives All, black-and-white
                    // alone gives BlackOnly, and neither gives Off. Example: ColorPrint.IsPrint
                    // false with BwPrint.IsPrint true sets all three to BlackOnly.
                    limitValue.EnableCopy2 = "All";
                    limitValue.EnableScan2 = "All";
                    limitValue.EnablePrint2 = "All";
                }
                else if (!source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
                {
                    limitValue.EnableCopy2 = "BlackOnly";
                    limitValue.EnableScan2 = "BlackOnly";
                    limitValue.EnablePrint2 = "BlackOnly";
                }
                else if (source.ColorPrint.IsPrint && !source.BwPrint.IsPrint)
                {
                    limitValue.EnableCopy2 = "All";
                    limitValue.EnableScan2 = "All";
                    limitValue.EnablePrint2 = "All";
                }
                else
                {
                    limitValue.EnableCopy2 = "Off";
                    limitValue.EnableScan2 = "Off";
                    limitValue.EnablePrint2 = "Off";
                }

                // Fax send and print send are never Off on this path. The colour-send permission
                // only chooses between All and BlackOnly.
                if (source.ColorSend.IsSend)
                {
                    limitValue.EnableFaxSend2 = "All";
                    limitValue.EnablePrintSend2 = "All";
                }
                else
                {
                    limitValue.EnableFaxSend2 = "BlackOnly";
                    limitValue.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                // On a monochrome device, copy, print and print send are set to All whatever the
                // print permissions are. Only scan and fax send follow ColorSend.IsSend.
                limitValue.EnableCopy2 = "All";
                limitValue.EnablePrint2 = "All";
                limitValue.EnablePrintSend2 = "All";

                if (source.ColorSend.IsSend)
                {
                    limitValue.EnableFaxSend2 = "All";
                    limitValue.EnableScan2 = "All";
                }
                else
                {
                    limitValue.EnableFaxSend2 = "BlackOnly";
                    limitValue.EnableScan2 = "BlackOnly";
                }
            }
            #endregion // // 機能制限設定

            #region カスタムパターン設定

            // Both custom patterns are switched off on every call, whatever dest held before.
            dest.CopyCustomPattern.IsEnable = false;
            dest.ScanCustomPattern.IsEnable = false;

            #endregion // カスタムパターン設定

            return dest;
        }

        /// <summary>
        /// CTypeCounterオブジェクト生成
        /// </summary>
        /// <param name="source">変換元のCTypeCounterオブジェクト</param>
        /// <param name="dest">変換先のCTypeCounterオブジェクト</param>
        /// <returns>V77のCTypeCounterオブジェクト</returns>
        public static DataDefineV77.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataDefineV322.Device.UserAuth.Parameter.CTypeCounter source,
                                                                                              ref DataDefineV77.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // A null dest is allocated first. Only the counter type and count are then copied, so
            // source must be non-null.
            if (dest == null)
            {
                dest = new DataDefineV77.Device.UserAuth.Parameter.CTypeCounter();
            }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// CSizeCounterオブジェクト生成
        /// </summary>
        /// <param name="source">変換元のCSizeCounterオブジェクト</param>
        /// <param name="dest">変換先のCSizeCounterオブジェクト</param>
        /// <returns>V77のCSizeCounterオブジェクト</returns>
        public static DataDefineV77.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataDefineV322.Device.UserAuth.Parameter.CSizeCounter source,
                                                                                                ref DataDefineV77.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // A null dest is allocated first. Only the size code and count are then copied, so
            // source must be non-null.
            if (dest == null)
            {
                dest = new DataDefineV77.Device.UserAuth.Parameter.CSizeCounter();
            }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

            return dest;
        }
    }
}
