/*
 * Converts V34 track authentication data into V79 objects. CreateCollection builds a fresh V79
 * collection by running each source item through ConvertItem. MoveCollection instead writes source
 * items into existing destination slots that are flagged Deleted or Modified. ConvertItem fills
 * one V79 track from its track setting, its counter lists and its edit flag, using
 * ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter. Each converter overwrites a
 * destination it is given, creates one when given null, and returns the object it filled.
 */
using System;
using InterfaceDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV79.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV79.UserAuth
{
    /// <summary>
    /// 概要：
    /// デバイスのトラック認証情報のバージョン変換用クラスです。
    /// 旧バージョンのオブジェクトを現行バージョンに変換します。
    /// </summary>
    /// <remarks>
    /// </remarks>
    public class CTrack
    {
        /// <summary>
        /// トラック認証情報コレクションのバージョン変換を行います。
        /// </summary>
        /// <param name="sourceList">変換元となるトラック認証情報コレクションを指定します。</param>
        /// <returns>変換後のトラック認証情報コレクションのインスタンスを返します。</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfoCollection CreateCollection(
            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // A new destination collection is always returned, so an empty source yields an empty
            // collection, while a null sourceList makes the foreach throw a
            // NullReferenceException.
            DataObjectV79.Device.UserAuth.CTrackInfoCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfoCollection();
            foreach (DataObjectV34.Device.UserAuth.CTrackInfo source in sourceList)
            {
                // Passing null as dest makes ConvertItem allocate a fresh V79 item for each source
                // entry, so items keep source order; a null source entry adds a null, because
                // ConvertItem returns null for a null source.
                destList.Add(ConvertItem(source, null));
            }
            return destList;
        }

        /// <summary>
        /// トラック認証情報コレクションのバージョン変換を行います。
        /// </summary>
        /// <param name="sourceList">変換元となるトラック認証情報コレクションを指定します。</param>
        /// <param name="destList">変換後のトラック認証情報コレクションを指定します。</param>
        /// <param name="intStartIndex">変換後のトラック認証情報コレクションのインデックスを指定します。</param>
        /// <returns></returns>
        public static int MoveCollection(
            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection sourceList,
            ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfoCollection destList,
            int intStartIndex)
        {
            // arrRemoveIndex lists the destination slots that may be overwritten, in ascending
            // index order, and grows by one element per match; intRemoveCount is its length.
            int[] arrRemoveIndex = null;
            int intRemoveCount = 0;
            //-- Actual deleted and edited quantity
            int intMoveCount = 0;
            // When intStartIndex lies past the last destination index, or destList is empty,
            // nothing is scanned or changed and 0 is returned.
            if (intStartIndex <= destList.Count - 1)
            {
                //-- Extract edited and deleted Index
                var defTo = destList.Count - 1;
                for (int i = intStartIndex; i <= defTo; i += 1)
                {
                    DataObjectV79.Device.Common.CEnumDefine.EEditFlag editFlag = destList[i].EditFlag;
                    // Only slots whose V79 flag is Deleted or Modified are reusable; slots with
                    // any other flag are left untouched.
                    if (editFlag == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted || editFlag == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        // Array.Resize on a null array creates a one-element array, so the first
                        // match needs no separate allocation.
                        Array.Resize(ref arrRemoveIndex, intRemoveCount + 1);
                        arrRemoveIndex[intRemoveCount] = i;
                        intRemoveCount = intRemoveCount + 1;
                    }
                }
                // Acquisition of collection is not deleted or edit
                if (intRemoveCount > 0)
                {
                    // Source items are taken in order and paired with reusable slots in ascending
                    // index order. For example, destination flags [Registered, Deleted,
                    // Registered, Modified] with start 0 give slots {1, 3}. Sources [Appended A,
                    // Deleted B, Registered C] then put A into slot 1 and C into slot 3, and the
                    // method returns 2.
                    foreach (DataObjectV34.Device.UserAuth.CTrackInfo oSource in sourceList)
                    {
                        // Stops once every reusable slot is filled, so surplus source items are
                        // ignored; if eligible sources run out first, the remaining slots keep
                        // their Deleted or Modified objects.
                        if (intMoveCount >= intRemoveCount)
                        {
                            break;
                        }
                        DataObjectV34.Device.Common.CEnumDefine.EEditFlag editFlag2 = oSource.EditFlag;
                        // Only source items flagged Registered or Appended are moved; items with
                        // other flags are skipped without using up a slot.
                        if (editFlag2 == DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered || editFlag2 == DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended || editFlag2 == DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended)
                        {
                            // The existing destination object is passed in, so ConvertItem
                            // overwrites it in place and the returned reference is not needed. Its
                            // EditFlag becomes the value CCommon.GetEditFlag derives from the
                            // source flag.
                            UserAuth.CTrack.ConvertItem(oSource, destList[arrRemoveIndex[intMoveCount]]);
                            intMoveCount = intMoveCount + 1;
                        }
                    }
                }
            }
            // Returns how many destination slots were overwritten, which is at most the number of
            // Deleted or Modified slots from intStartIndex onward.
            return intMoveCount;
        }

        /// <summary>
        /// トラック認証情報のバージョン変換を行います。
        /// </summary>
        /// <param name="source">変換元となるオブジェクトを指定します。</param>
        /// <param name="dest">変換後のオブジェクトを指定します。</param>
        /// <returns>変換後のオブジェクトのインスタンスを返します。</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo ConvertItem(
            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo source,
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo dest)
        {
            // A null source yields null without creating or touching dest.
            if (ReferenceEquals(source, null))
            {
                return null;
            }
            // A supplied dest has its fields overwritten in place and is returned as the same
            // instance; a new object is created only for null.
            if (ReferenceEquals(dest, null))
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo();
            }

            // トラック設定
            CTrackSetting trcakSettingDest = null;
            // trcakSettingDest starts as null, so ConvertTrackSetting always builds a new setting
            // that replaces dest.TrackSetting. Because ConvertTrackSetting reads
            // source.TrackSetting members directly, that value has to be non-null.
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref trcakSettingDest);

            // When the source has no counter, dest.TrackCounter is left as it was, so a reused
            // dest keeps its previous counter.
            if (!ReferenceEquals(source.TrackCounter, null))
            {
                // A new counter replaces any existing one, so the five lists below are rebuilt
                // only from the source and never merged with earlier destination entries.
                dest.TrackCounter = new DataObjectV79.Device.UserAuth.Parameter.CTrackCounter();
                int i = 0;
                // 総カウント
                dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                // トラックタイプ
                dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                // 数値型カウンタ
                i = 0;
                dest.TrackCounter.TotalCounterList = new CTypeCounterCollection();
                // The loop bound is Count - 1, so an empty source list gives -1 and the loop is
                // skipped, leaving an empty destination list; each source list must be non-null.
                var defTo = source.TrackCounter.TotalCounterList.Count - 1;
                for (i = 0; i <= defTo; i += 1)
                {
                    // The ref variable is reset to null on each pass, so ConvertTypeCounter
                    // creates a separate object for every element instead of refilling one.
                    CTypeCounter typeCounterDest = null;
                    dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref typeCounterDest));
                }
                // コピー
                dest.TrackCounter.CopyCounterList = new CTypeCounterCollection();
                var defTo1 = source.TrackCounter.CopyCounterList.Count - 1;
                for (i = 0; i <= defTo1; i += 1)
                {
                    CTypeCounter typeCounterDest = null;
                    dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref typeCounterDest));
                }
                // プリント
                dest.TrackCounter.PrintCounterList = new CTypeCounterCollection();
                var defTo2 = source.TrackCounter.PrintCounterList.Count - 1;
                for (i = 0; i <= defTo2; i += 1)
                {
                    CTypeCounter typeCounterDest = null;
                    dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref typeCounterDest));
                }
                // スキャン／Fax
                dest.TrackCounter.ScanFaxCounterList = new CTypeCounterCollection();
                var defTo3 = source.TrackCounter.ScanFaxCounterList.Count - 1;
                for (i = 0; i <= defTo3; i += 1)
                {
                    CTypeCounter typeCounterDest = null;
                    dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref typeCounterDest));
                }
                // サイズカウンタ
                i = 0;
                // Size counters go through ConvertSizeCounter, which carries a size code and count
                // rather than a counter type.
                dest.TrackCounter.TotalSizeCounterList = new CSizeCounterCollection();
                var defTo4 = source.TrackCounter.TotalSizeCounterList.Count - 1;

                for (i = 0; i <= defTo4; i += 1)
                {
                    CSizeCounter sizeCounterDest = null;
                    dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref sizeCounterDest));
                }
            }

            // The edit flag and the counter-clear flag are set last, whether or not a track
            // counter existed.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// トラック設定のバージョン変換を行います。
        /// </summary>
        /// <param name="source">変換元となるオブジェクトを指定します。</param>
        /// <param name="dest">変換後のオブジェクトを指定します。</param>
        /// <returns>変換後のオブジェクトのインスタンスを返します。</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(
            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting source,
            ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // A null dest is replaced with a new setting. Sub-objects such as TotalPrint, BwPrint,
            // BoxNumberLimit and FunctionLimit are written through rather than assigned, so they
            // must already exist on dest.
            if (ReferenceEquals(dest, null))
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting();
            }
            // Identity, name, info and password fields are copied unchanged.
            dest.TrackID = source.TrackID;
            dest.TrackType = source.TrackType;
            dest.TrackName = source.TrackName;
            dest.TrackInfo = source.TrackInfo;
            dest.EnableTrackPassword = source.EnableTrackPassword;
            dest.TrackPassword = source.TrackPassword;
            // トータルプリント
            dest.TotalPrint.Limit = source.TotalPrint.Limit;
            dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
            // 白黒プリント
            dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
            dest.BwPrint.Limit = source.BwPrint.Limit;
            // カラープリント
            dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
            dest.ColorPrint.Limit = source.ColorPrint.Limit;
            // カラー送信
            dest.ColorSend.IsSend = source.ColorSend.IsSend;
            // ボックス数制限
            dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
            // デバイス機能制限
            CFunctionLimit oFunctionLimit = dest.FunctionLimit;
            // The V79 copy, print-send and print modes come from the two V34 print permissions.
            // Colour allowed gives All whether or not black-and-white is allowed, black-and-white
            // only gives BlackOnly, and neither gives Off. For example, ColorPrint.IsPrint false
            // with BwPrint.IsPrint true gives BlackOnly for all three.
            if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                oFunctionLimit.EnableCopy2 = "All";
                oFunctionLimit.EnablePrintSend2 = "All";
                oFunctionLimit.EnablePrint2 = "All";
            }
            else if (!source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                oFunctionLimit.EnableCopy2 = "BlackOnly";
                oFunctionLimit.EnablePrintSend2 = "BlackOnly";
                oFunctionLimit.EnablePrint2 = "BlackOnly";
            }
            else if (source.ColorPrint.IsPrint && !source.BwPrint.IsPrint)
            {
                // Colour allowed without black-and-white still yields All, the same result as when
                // both are allowed.
                oFunctionLimit.EnableCopy2 = "All";
                oFunctionLimit.EnablePrintSend2 = "All";
                oFunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                // Reached only when both print permissions are false.
                oFunctionLimit.EnableCopy2 = "Off";
                oFunctionLimit.EnablePrintSend2 = "Off";
                oFunctionLimit.EnablePrint2 = "Off";
            }
            // Fax send and scan follow ColorSend.IsSend: true gives All and false gives BlackOnly,
            // so these two modes are never set to Off here.
            if (source.ColorSend.IsSend)
            {
                oFunctionLimit.EnableFaxSend2 = "All";
                oFunctionLimit.EnableScan2 = "All";
            }
            else
            {
                oFunctionLimit.EnableFaxSend2 = "BlackOnly";
                oFunctionLimit.EnableScan2 = "BlackOnly";
            }
            // カスタムパターン
            dest.CopyCustomPattern.IsEnable = false;
            // The scan custom pattern, like the copy one above, is disabled on every conversion,
            // whatever the source or the reused dest held.
            dest.ScanCustomPattern.IsEnable = false;

            return dest;
        }

        /// <summary>
        /// 数値型カウンタのバージョン変換を行います。
        /// </summary>
        /// <param name="source">変換元となるオブジェクトを指定します。</param>
        /// <param name="dest">変換後のオブジェクトを指定します。</param>
        /// <returns>変換後のオブジェクトのインスタンスを返します。</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(
            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter source,
            ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // A null dest is replaced by a new counter; source is read directly and has to be
            // non-null.
            if (ReferenceEquals(dest, null))
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter();
            }
            // Only the counter type and count are carried over.
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
            return dest;
        }


        /// <summary>
        /// サイズカウンタのバージョン変換を行います。
        /// </summary>
        /// <param name="source">変換元となるオブジェクトを指定します。</param>
        /// <param name="dest">変換後のオブジェクトを指定します。</param>
        /// <returns>変換後のオブジェクトのインスタンスを返します。</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(
            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter source,
            ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // A null dest is replaced by a new size counter; source has to be non-null, and only
            // its size code and count are copied.
            if (ReferenceEquals(dest, null))
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter();
            }
            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;
            return dest;
        }
    }
}
