/*
 * Converts V3.0 track records, with their settings and usage counters, into V7.9 track records.
 * CreateCollection builds a new list by converting every source item into a fresh object.
 * MoveCollection instead overwrites, in place, the destination items from a start index that are
 * flagged Appended or Modified, feeding them the source items flagged Registered, Appended or
 * Modified in order. Both go through ConvertItem, which hands the settings to ConvertTrackSetting
 * and each counter entry to ConvertTypeCounter or ConvertSizeCounter. The class holds no state and
 * every conversion method is static.
 */
using System;
using System.Linq;

using DRADEVIO.bt.psa.v3.DataObjectV30;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common;
using v3UserAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using v3Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;
using v3Enum = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine;
using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
using v4Param = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
using v4Enum = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.UserAuth
{
    /// <summary>
    ///     トラック管理情報一覧 変換クラス
    /// </summary>
    public class CTrack
    {
        #region publicメソッド

        /// <summary>
        ///     [CreateCollection]<br/>
        ///     処理概要 ： V3.0コレクションからV7.9DestListコレクションを作成する
        /// </summary>
        /// 
        /// <param name="sourceList">対象ソースリスト</param>
        /// 
        /// <returns>
        ///     処理結果
        /// </returns>
        public static CTrackInfoCollection CreateCollection(v3UserAuth.CTrackInfoCollection sourceList)
        {
            CTrackInfoCollection retList = new CTrackInfoCollection();
            foreach (v3UserAuth.CTrackInfo trackInfo in sourceList)
            {
                // ConvertItem is called with a null destination, so each source item yields a new
                // object in source order; a null source item yields null, and that null is what is
                // passed to Add.
                retList.Add(ConvertItem(trackInfo, null));
            }
            return retList;
        }

        /// <summary>
        ///     [MoveCollection]<br/>
        ///     処理概要 ： V3.0コレクションのデータをV7.9コレクションデータに、
        ///                 指定位置から展開する（EditFlag対象データのみ）
        /// </summary>
        /// 
        /// <param name="sourceList"   >対象ソースリスト</param>
        /// <param name="destList"     >参照・対象先リスト</param>
        /// <param name="intStartIndex">対象先リストの開始位置</param>
        /// 
        /// <returns>
        ///     処理結果
        /// </returns>
        public static int MoveCollection(v3UserAuth.CTrackInfoCollection sourceList, 
                                          ref CTrackInfoCollection destList, int intStartIndex)
        {
            //開始インデックス以降のデータで対象EditFlagのリストを作る
            int[] intArrIndex = null;
            // intCntIndex counts the destination slots collected in intArrIndex, while intCntMove
            // counts the slots already overwritten and becomes the return value.
            int intCntIndex = 0;

            int intCntMove = 0;

            // A start index past the last entry of destList moves nothing and returns 0.
            if (intStartIndex < destList.Count)
            {
                // Scans from intStartIndex to the last element and collects the positions of
                // destination items whose V7.9 flag is Appended or Modified; items with other
                // flags are passed over and keep their current data.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    v4Enum.EEditFlag eType = destList[i].EditFlag;

                    if (eType == v4Enum.EEditFlag.Appended || eType == v4Enum.EEditFlag.Modified)
                    {
                        // The index array grows by exactly one element per match: the old array is
                        // kept, a new one of length intCntIndex + 1 is allocated, and the old
                        // contents are copied in. The old array always has length intCntIndex, so
                        // Math.Min picks its full length. Example: with matches at 1 and 3, the
                        // second match copies {1} into a new array of length 2 and stores 3 at
                        // position 1.
                        int[] intArrOldIndex = intArrIndex;

                        intArrIndex = new int[intCntIndex + 1];
                        if (intArrOldIndex != null)
                        {
                            Array.Copy(intArrOldIndex, intArrIndex, Math.Min(intCntIndex + 1, intArrOldIndex.Length));
                        }
                        intArrIndex[intCntIndex] = i;
                        intCntIndex++;
                    }
                }

                // When no slot matched, the source list is never enumerated and 0 is returned.
                if (intCntIndex > 0)
                {
                    foreach (v3UserAuth.CTrackInfo trackInfo in sourceList)
                    {
                        // Stops once every collected slot is filled, so surplus source items are
                        // left unused. If the source runs out first, the remaining slots keep
                        // their previous contents and the result is smaller than the slot count.
                        if (intCntMove >= intCntIndex)
                        {
                            break;
                        }
                        v3Enum.EEditFlag eFlag = trackInfo.EditFlag;
                        // Only source items flagged Registered, Appended or Modified consume a
                        // slot; any other flag is skipped without advancing intCntMove. Example:
                        // with slots {1,3} and source flags [Appended, other, Registered], slot 1
                        // gets the first item, slot 3 gets the third, and 2 is returned.
                        if (eFlag == v3Enum.EEditFlag.Registered ||
                            eFlag == v3Enum.EEditFlag.Appended ||
                            eFlag == v3Enum.EEditFlag.Modified)
                        {
                            // ConvertItem writes into the existing destination object, so the list
                            // entry itself is updated and the return value is not needed; destList
                            // is never reassigned even though it is passed by ref.
                            ConvertItem(trackInfo, destList[intArrIndex[intCntMove]]);

                            // カウント更新
                            intCntMove++;
                        }
                    }
                }
            }
            // The number of destination items overwritten, which is never more than the number of
            // Appended or Modified slots found.
            return intCntMove;
        }

        /// <summary>
        ///     [ConvertItem]<br/>
        ///     処理概要 ： V3.0のトラック情報データをV7.9データに展開する
        /// </summary>
        /// 
        /// <param name="source">変換対象データ</param>
        /// <param name="dest"  >参照・変換先データ</param>
        /// 
        /// <returns>
        ///     変換データ
        /// </returns>
        public static CTrackInfo ConvertItem(v3UserAuth.CTrackInfo source,
                                               CTrackInfo dest)
        {
            // A null source yields null even when a destination was supplied, and that destination
            // is left untouched.
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new CTrackInfo();
            }

            // トラック情報
            v4Param.CTrackSetting trackSetting = null;
            // The local passed by ref starts null, so the setting is always built into a new
            // object and an existing dest.TrackSetting is replaced rather than updated.
            // source.TrackSetting is dereferenced inside ConvertTrackSetting and must not be null.
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref trackSetting);

            // トラックカウンタ
            if (source.TrackCounter != null)
            {
                // A new counter object replaces any previous one. When the source has no counter,
                // the destination keeps whatever counter it already held.
                dest.TrackCounter = new v4Param.CTrackCounter();
                v4Param.CTrackCounter v4Data = dest.TrackCounter;

                v4Data.TrackID = source.TrackCounter.TrackID;
                v4Data.TrackType = source.TrackCounter.TrackType;

                int nIndex = 0;

                // Each of the five counter lists is rebuilt as a new collection holding one
                // converted entry per source entry, in source order, so any existing entries are
                // discarded rather than merged. Each source list must be non-null.
                v4Data.TotalCounterList = new v4Param.CTypeCounterCollection();
                for (nIndex = 0; nIndex <= source.TrackCounter.TotalCounterList.Count - 1; nIndex++)
                {
                    // A fresh null local on every iteration makes ConvertTypeCounter allocate a
                    // separate object for each entry instead of reusing one.
                    v4Param.CTypeCounter v4Container = null;
                    v4Data.TotalCounterList.Add(ConvertTypeCounter(
                        source.TrackCounter.TotalCounterList[nIndex], ref v4Container));
                }

                v4Data.CopyCounterList = new v4Param.CTypeCounterCollection();
                for (nIndex = 0; nIndex <= source.TrackCounter.CopyCounterList.Count - 1; nIndex++)
                {
                    v4Param.CTypeCounter v4Container = null;
                    v4Data.CopyCounterList.Add(ConvertTypeCounter(
                        source.TrackCounter.CopyCounterList[nIndex], ref v4Container));
                }

                v4Data.PrintCounterList = new v4Param.CTypeCounterCollection();
                for (nIndex = 0; nIndex <= source.TrackCounter.PrintCounterList.Count - 1; nIndex++)
                {
                    v4Param.CTypeCounter v4Container = null;
                    v4Data.PrintCounterList.Add(ConvertTypeCounter(
                        source.TrackCounter.PrintCounterList[nIndex], ref v4Container));
                }

                v4Data.ScanFaxCounterList = new v4Param.CTypeCounterCollection();
                for (nIndex = 0; nIndex <= source.TrackCounter.ScanFaxCounterList.Count - 1; nIndex++)
                {
                    v4Param.CTypeCounter v4Container = null;
                    v4Data.ScanFaxCounterList.Add(ConvertTypeCounter(
                        source.TrackCounter.ScanFaxCounterList[nIndex], ref v4Container));
                }

                // Size counters go through ConvertSizeCounter, which carries SizeCode in place of
                // CounterType.
                v4Data.TotalSizeCounterList = new v4Param.CSizeCounterCollection();
                for (nIndex = 0; nIndex <= source.TrackCounter.TotalSizeCounterList.Count - 1; nIndex++)
                {
                    v4Param.CSizeCounter v4Container = null;
                    v4Data.TotalSizeCounterList.Add(ConvertSizeCounter(
                        source.TrackCounter.TotalSizeCounterList[nIndex], ref v4Container));
                }

            }

            // These two fields are set last and are copied whether or not a counter was present.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag); // CSVなどから入力された情報である場合Addへ
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }


        /// <summary>
        ///     [ConvertTrackSetting]<br/>
        ///     処理概要 ： V3.0のトラック情報データをV7.9データに展開する
        /// </summary>
        /// 
        /// <param name="source">変換対象データ</param>
        /// <param name="dest"  >参照・変換先データ</param>
        /// 
        /// <returns>
        ///     変換データ
        /// </returns>
        public static v4Param.CTrackSetting ConvertTrackSetting(v3Param.CTrackSetting source,
                                                                  ref v4Param.CTrackSetting dest)
        {
            // ConvertItem always passes null here, so on that path dest is a new object. A caller
            // that passes an existing setting has its scalar fields and nested limits overwritten
            // in place.
            if (dest == null)
            {
                dest = new v4Param.CTrackSetting();
            }

            v4Param.CTrackSetting v4Data = dest;

            v4Data.TrackID = source.TrackID;
            v4Data.TrackType = source.TrackType;
            v4Data.TrackName = source.TrackName;
            v4Data.TrackInfo = source.TrackInfo;
            v4Data.EnableTrackPassword = source.EnableTrackPassword;
            v4Data.TrackPassword = source.TrackPassword;


            // The nested TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit
            // and custom-pattern objects are written to but not created, so dest and source must
            // both already hold non-null instances of them.
            v4Param.CTotalPrint v4TotalPrint = v4Data.TotalPrint;
            v4TotalPrint.Limit = source.TotalPrint.Limit;
            v4TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            v4Param.CBwPrint v4BwPrint = v4Data.BwPrint;
            v4BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            v4BwPrint.IsPrint = source.BwPrint.IsPrint;
            v4BwPrint.Limit = source.BwPrint.Limit;

            v4Param.CColorPrint v4ColorPrint = v4Data.ColorPrint;
            v4ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            v4ColorPrint.IsPrint = source.ColorPrint.IsPrint;
            v4ColorPrint.Limit = source.ColorPrint.Limit;

            v4Data.ColorSend.IsSend = source.ColorSend.IsSend;

            v4Param.CTrackBoxLimit v4BoxNumberLimit = v4Data.BoxNumberLimit;
            v4BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            v4BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            v4BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            v4BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            // The copy, print-send and print levels come from the two print flags and always
            // receive the same value. Whenever colour printing is allowed they are "All";
            // black-and-white only gives "BlackOnly"; neither gives "Off". Example:
            // ColorPrint.IsPrint true with BwPrint.IsPrint false still yields "All".
            v4Param.CFunctionLimit v4RestrictionFunctions = v4Data.FunctionLimit;
            if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                v4RestrictionFunctions.EnableCopy2 = "All";
                v4RestrictionFunctions.EnablePrintSend2 = "All";
                v4RestrictionFunctions.EnablePrint2 = "All";
            }
            else if (!source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                v4RestrictionFunctions.EnableCopy2 = "BlackOnly";
                v4RestrictionFunctions.EnablePrintSend2 = "BlackOnly";
                v4RestrictionFunctions.EnablePrint2 = "BlackOnly";
            }
            else if (source.ColorPrint.IsPrint && !source.BwPrint.IsPrint)
            {
                v4RestrictionFunctions.EnableCopy2 = "All";
                v4RestrictionFunctions.EnablePrintSend2 = "All";
                v4RestrictionFunctions.EnablePrint2 = "All";
            }
            else // !source.ColorPrint.IsPrint && !source.BwPrint.IsPrint
            {
                v4RestrictionFunctions.EnableCopy2 = "Off";
                v4RestrictionFunctions.EnablePrintSend2 = "Off";
                v4RestrictionFunctions.EnablePrint2 = "Off";
            }

            // Fax send and scan depend only on ColorSend.IsSend and never become "Off": true gives
            // "All" and false gives "BlackOnly".
            if (source.ColorSend.IsSend)
            {
                v4RestrictionFunctions.EnableFaxSend2 = "All";
                v4RestrictionFunctions.EnableScan2 = "All";
            }
            else
            {
                v4RestrictionFunctions.EnableFaxSend2 = "BlackOnly";
                v4RestrictionFunctions.EnableScan2 = "BlackOnly";
            }

            // Both custom patterns are always disabled, whatever the source holds.
            v4Data.CopyCustomPattern.IsEnable = false;
            v4Data.ScanCustomPattern.IsEnable = false;

            return dest;
        }


        /// <summary>
        ///     [ConvertTypeCounter]<br/>
        ///     処理概要 ： V3.0のメーターカウンタデータをV7.9データに展開する
        /// </summary>
        /// 
        /// <param name="source">変換対象データ</param>
        /// <param name="dest"  >参照・変換先データ</param>
        /// 
        /// <returns>
        ///     変換データ
        /// </returns>
        public static v4Param.CTypeCounter ConvertTypeCounter(v3Param.CTypeCounter source,
                                                                 ref v4Param.CTypeCounter dest)
        {
            // A null dest is replaced through ref by a new counter, and CounterType and Count are
            // then copied onto it; source must be non-null.
            if (dest == null)
            {
                dest = new v4Param.CTypeCounter();
            }

            v4Param.CTypeCounter v4Data = dest;

            v4Data.CounterType = source.CounterType;
            v4Data.Count = source.Count;

            return dest;
        }


        /// <summary>
        ///     [ConvertSizeCounter]<br/>
        ///     処理概要 ： V3.0のサイズカウンタデータをV7.9データに展開する
        /// </summary>
        /// 
        /// <param name="source">変換対象データ</param>
        /// <param name="dest"  >参照・変換先データ</param>
        /// 
        /// <returns>
        ///     変換データ
        /// </returns>
        public static v4Param.CSizeCounter ConvertSizeCounter(v3Param.CSizeCounter source,
                                                                ref v4Param.CSizeCounter dest)
        {
            // Same pattern as ConvertTypeCounter, but it copies SizeCode and Count.
            if (dest == null)
            {
                dest = new v4Param.CSizeCounter();
            }

            v4Param.CSizeCounter v4Data = dest;

            v4Data.SizeCode = source.SizeCode;
            v4Data.Count = source.Count;

            return dest;
        }


        /// <summary>
        /// The constructor has no body; every conversion member is static, so an instance carries
        /// no state.
        /// </summary>
        public CTrack()
        {
        }
        #endregion
    }
}
