/*
 * Converts V34 track records, with their settings and counters, into V711 track objects.
 * CreateCollection builds a new V711 list with one converted entry per source entry.
 * MoveCollection instead writes source entries over existing V711 entries flagged Appended or
 * Modified, matched by order from a start index. Both paths go through ConvertItem, which converts
 * the setting through ConvertTrackSetting and rebuilds each counter list through
 * ConvertTypeCounter and ConvertSizeCounter. ConvertTrackSetting copies limits field by field and
 * derives the V711 two-level function values from the V34 print and colour send flags. No state is
 * kept between calls.
 */
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V34toV711.Common;
using V34 = DRADEVIO.bt.psa.v4.DataObjectV34;
using V711 = DRADEVIO.bt.psa.v4.DataObjectV711;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V34toV711.UserAuth
{
    /// <summary>
    /// CTrackクラス
    /// </summary>
    /// <remarks>
    /// モデルからモデルへの変換：CTrack.csを移植
    /// </remarks>
    public class CTrack
    {
        /// <summary>
        /// トラック情報リストを作成します。
        /// </summary>
        /// <param name="sourceList">トラック情報リスト</param>
        /// <returns>作成したトラック情報リスト</returns>
        public static V711.Device.UserAuth.CTrackInfoCollection CreateCollection(CTrackInfoCollection sourceList)
        {
            // Each source entry is converted into a new V711 object, because dest is passed as
            // null, and appended in source order. A null entry makes ConvertItem return null, and
            // that null is what is passed to Add.
            V711.Device.UserAuth.CTrackInfoCollection destList = new V711.Device.UserAuth.CTrackInfoCollection();
            foreach (CTrackInfo source in sourceList)
            {
                destList.Add(ConvertItem(source, null));
            }

            return destList;
        }
        /// <summary>
        /// トラック情報を既存のトラック情報リストへ変換します。
        /// </summary>
        /// <param name="sourceList">トラック情報リスト</param>
        /// <returns>
        /// 処理件数</returns>
        public static int MoveCollection(CTrackInfoCollection sourceList, ref V711.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // intIndex collects the destList positions whose entry is flagged Appended or
            // Modified, and intCount is how many were found. intConvertCount counts how many of
            // those slots have been overwritten, and it is the value returned.
            int[] intIndex = null;
            int intCount = 0;
            int intConvertCount = 0;
            // With no entry at or past intStartIndex nothing is converted and 0 is
            // returned; for example, Count 5 and start 5 gives 5 <= 4, which is false.
            if (intStartIndex <= destList.Count - 1)
            { 
                for (var i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    V711.Device.Common.CEnumDefine.EEditFlag editFlag = destList[i].EditFlag;
                    if (editFlag == V711.Device.Common.CEnumDefine.EEditFlag.Appended || editFlag == V711.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        // The array grows by one per match: a new array of length intCount + 1 is
                        // made and the previous intCount indices are copied in, since tmp.Length
                        // equals intCount. For example, with start 1 and flags Appended,
                        // Registered, Modified, Appended at positions 1 to 4, intIndex ends as 1,
                        // 3, 4 and intCount as 3.
                        int[] tmp = intIndex;
                        intIndex = new int[intCount + 1];
                        if (tmp != null)
                        {
                            System.Array.Copy(tmp, intIndex, System.Math.Min(intCount + 1, tmp.Length));
                        }
                        intIndex[intCount] = i;
                        intCount++;
                    }
                }

                // When no slot is Appended or Modified, the source list is not walked and 0 is
                // returned.
                if (intCount > 0)
                {
                    // Sources are matched to slots by order, not by any key. With intIndex 1, 3, 4
                    // the first qualifying source overwrites destList[1], the second destList[3]
                    // and the third destList[4]. Sources with other flags are passed over without
                    // using up a slot.
                    foreach (CTrackInfo source in sourceList)
                    {
                        CEnumDefine.EEditFlag editFlag = source.EditFlag;
                        if (editFlag == CEnumDefine.EEditFlag.Registered || editFlag == CEnumDefine.EEditFlag.Appended || editFlag == CEnumDefine.EEditFlag.Modified || editFlag == CEnumDefine.EEditFlag.Registered)
                        {
                            // Qualifying source items beyond the number of collected slots are
                            // not written.
                            if (intConvertCount >= intCount)
                            {
                                break;
                            }
                            // ConvertItem fills in the object already held at that slot, so the
                            // list keeps the same instance and its position instead of getting a
                            // new entry.
                            ConvertItem(source, destList[intIndex[intConvertCount]]);
                            intConvertCount++;
                        }
                    }
                }
            }
            return intConvertCount;
        }

        /// <summary>
        /// トラック情報を変換します。
        /// </summary>
        /// <param name="source">変換元のトラック情報</param>
        /// <param name="dest">変換先のトラック情報</param>
        /// <returns>変換したトラック情報。変換元がnullの場合はnullを返します。</returns>
        public static V711.Device.UserAuth.CTrackInfo ConvertItem(CTrackInfo source, V711.Device.UserAuth.CTrackInfo dest)
        {
            // A null source yields null and leaves any given dest untouched. With a null dest a
            // new V711 track is created; otherwise the given one is updated and returned.
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new V711.Device.UserAuth.CTrackInfo();
            }
            // setting is passed as null, so ConvertTrackSetting always builds a fresh
            // CTrackSetting, which replaces dest.TrackSetting instead of updating the one dest
            // already has.
            V711.Device.UserAuth.Parameter.CTrackSetting setting = null;
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref setting);

            // When source has no counter, dest.TrackCounter is left as it was. Otherwise a new
            // counter and five new lists replace it, so no earlier counter entries on dest remain.
            if (source.TrackCounter != null)
            {
                dest.TrackCounter = new V711.Device.UserAuth.Parameter.CTrackCounter();
                dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                int i = 0;

                dest.TrackCounter.TotalCounterList = new V711.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                {
                    // copySource is reset to null on each pass, so every converted counter is a
                    // distinct new object added in source order.
                    V711.Device.UserAuth.Parameter.CTypeCounter copySource = null;
                    dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref copySource));
                }

                dest.TrackCounter.CopyCounterList = new V711.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                {
                    V711.Device.UserAuth.Parameter.CTypeCounter copySource = null;
                    dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref copySource));
                }

                dest.TrackCounter.PrintCounterList = new V711.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                {
                    V711.Device.UserAuth.Parameter.CTypeCounter copySource = null;
                    dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref copySource));
                }

                dest.TrackCounter.ScanFaxCounterList = new V711.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                {
                    V711.Device.UserAuth.Parameter.CTypeCounter copySource = null;
                    dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref copySource));
                }

                dest.TrackCounter.TotalSizeCounterList = new V711.Device.UserAuth.Parameter.CSizeCounterCollection();
                for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                {
                    V711.Device.UserAuth.Parameter.CSizeCounter copySource = null;
                    dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref copySource));
                }
            }

            // These two assignments run whether or not a counter was copied. The edit flag is
            // mapped through CCommon.GetEditFlag because the V34 and V711 enums are different
            // types.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
       }
        /// <summary>
        /// トラック設定情報を変換します。
        /// </summary>
        /// <param name="source">変換元のトラック設定情報</param>
        /// <param name="dest">変換先のトラック設定情報</param>
        /// <returns>変換したトラック設定情報</returns>
        public static V711.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(V34.Device.UserAuth.Parameter.CTrackSetting source, ref V711.Device.UserAuth.Parameter.CTrackSetting dest)
        {

            // A given dest is updated in place and returned; only a null dest leads to a new
            // object. source and all its sub-objects are dereferenced without checks, so they must
            // be non-null.
            if (dest == null)
            {
                dest = new V711.Device.UserAuth.Parameter.CTrackSetting();
            }
            // Values are written into the sub-objects dest already holds, namely TotalPrint,
            // BwPrint, ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit and the custom
            // patterns; none of them is created here.
            V711.Device.UserAuth.Parameter.CTrackSetting oOut = dest;

            oOut.TrackID = source.TrackID;
            oOut.TrackType = source.TrackType;
            oOut.TrackName = source.TrackName;
            oOut.TrackInfo = source.TrackInfo;
            oOut.EnableTrackPassword = source.EnableTrackPassword;
            oOut.TrackPassword = source.TrackPassword;
            //合計出力
            V711.Device.UserAuth.Parameter.CTotalPrint oTotalPrint = oOut.TotalPrint;
            oTotalPrint.Limit = source.TotalPrint.Limit;
            oTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
            //白黒出力
            V711.Device.UserAuth.Parameter.CBwPrint oBwPrint = oOut.BwPrint;
            oBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            oBwPrint.IsPrint = source.BwPrint.IsPrint;
            oBwPrint.Limit = source.BwPrint.Limit;
            //カラー出力
            V711.Device.UserAuth.Parameter.CColorPrint oColorPrint = oOut.ColorPrint;
            oColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            oColorPrint.IsPrint = source.ColorPrint.IsPrint;
            oColorPrint.Limit = source.ColorPrint.Limit;
            //転送設定
            oOut.ColorSend.IsSend = source.ColorSend.IsSend;
            //登録文書枚数制限
            V711.Device.UserAuth.Parameter.CTrackBoxLimit oBoxLimit = oOut.BoxNumberLimit;
            oBoxLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            oBoxLimit.Limit = source.BoxNumberLimit.Limit;
            oBoxLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            oBoxLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            //機能制限設定
            V711.Device.UserAuth.Parameter.CFunctionLimit oFnLimit = oOut.FunctionLimit;
            //出力機能有効/無効
            if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                // Copy, print send and print share one value taken from the two V34 print flags.
                // It is All whenever colour printing is allowed, with or without black-and-white,
                // BlackOnly when only black-and-white is allowed, and Off when neither is. For
                // example, ColorPrint.IsPrint false with BwPrint.IsPrint true gives BlackOnly.
                oFnLimit.EnableCopy2 = "All";
                oFnLimit.EnablePrintSend2 = "All";
                oFnLimit.EnablePrint2 = "All";
            }
            else if(!source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                oFnLimit.EnableCopy2 = "BlackOnly";
                oFnLimit.EnablePrintSend2 = "BlackOnly";
                oFnLimit.EnablePrint2 = "BlackOnly";
            }else if(source.ColorPrint.IsPrint && !source.BwPrint.IsPrint)
            {
                oFnLimit.EnableCopy2 = "All";
                oFnLimit.EnablePrintSend2 = "All";
                oFnLimit.EnablePrint2 = "All";
            }
            else
            {
                oFnLimit.EnableCopy2 = "Off";
                oFnLimit.EnablePrintSend2 = "Off";
                oFnLimit.EnablePrint2 = "Off";
            }
            

            //送信機能有効/無効
            if (source.ColorSend.IsSend) 
            {
                // Fax send and scan are never set to Off here: a track that allows colour sending
                // gets All for both, and any other track gets BlackOnly.
                oFnLimit.EnableFaxSend2 = "All";
                oFnLimit.EnableScan2 = "All";
            }
            else
            {
                oFnLimit.EnableFaxSend2 = "BlackOnly";
                oFnLimit.EnableScan2 = "BlackOnly";
            }

            //既存設定Offに固定
            oOut.CopyCustomPattern.IsEnable = false;

            oOut.ScanCustomPattern.IsEnable = false;

            return dest;
        }

        /// <summary>
        /// Copies the counter type and count into dest, creating it when null, and returns the same
        /// object stored in dest. ConvertItem passes a null ref on every call, so each call there
        /// yields a new counter.
        /// </summary>
        public static V711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V34.Device.UserAuth.Parameter.CTypeCounter source, ref V711.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new V711.Device.UserAuth.Parameter.CTypeCounter();
            }
            V711.Device.UserAuth.Parameter.CTypeCounter oOut = dest;
            oOut.CounterType = source.CounterType;
            oOut.Count = source.Count;
            return dest;
        }
        /// <summary>
        /// Follows the same pattern as ConvertTypeCounter for size counters, copying the size code
        /// and count into dest, which is created when null.
        /// </summary>
        public static V711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V34.Device.UserAuth.Parameter.CSizeCounter source, ref V711.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new V711.Device.UserAuth.Parameter.CSizeCounter();
            }
            V711.Device.UserAuth.Parameter.CSizeCounter oOut = dest;
            oOut.SizeCode = source.SizeCode;
            oOut.Count = source.Count;
            return dest;
        }
    }
}
