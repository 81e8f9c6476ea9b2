/*
 * Converts V40 track records, each with its settings and usage counters, into V727 track records.
 * CreateCollection builds a new V727 collection from a V40 one. MoveCollection instead writes
 * converted V40 items into existing V727 entries flagged Modified, from a start index on. Both go
 * through ConvertItem, which delegates the settings to ConvertTrackSetting and each counter to
 * ConvertTypeCounter or ConvertSizeCounter. ConvertTrackSetting also derives the V727 function
 * strings from the V40 color and black-and-white permissions.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V40toV727.UserAuth
{
    public class CTrack
    {
        /// <summary>
        /// ソースリストから新規にトラック情報リストを作成して返します。
        /// V40→V727変換（Read時）
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV727.Device.UserAuth.CTrackInfoCollection CreateCollection
            (DataObjectV40.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // The result is always a new collection, and its items are new objects because
            // ConvertItem receives a null dest. A null item in sourceList becomes a null entry,
            // and a null sourceList throws in the foreach.
            DataObjectV727.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV727.Device.UserAuth.CTrackInfoCollection();

            foreach (DataObjectV40.Device.UserAuth.CTrackInfo item in sourceList)
            {
                destList.Add(ConvertItem(item, null));
            }

            return destList;
        }
        
        /// <summary>
        /// Pairs source items with destination slots in order. First it collects, in ascending
        /// order, every position from intStartIndex on whose EditFlag is Modified. Then it walks
        /// sourceList, and each item flagged Deleted, Registered or Appended is converted into the
        /// next collected slot. Items with other flags are skipped and use no slot. The return
        /// value is the number of items written; it is 0 when intStartIndex is past the end or no
        /// slot is Modified.
        /// </summary>
        public static int MoveCollection
            (DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection sourceList,
         ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            int[] arrMatchIndex = null;
            int intMatchCount = 0; //編集ありデータを探した件数（オブジェクトの一致）
            int intSourceIndex = 0; //ソースオブジェクトのリスト位置
            int i;

            // destListTemp is the same collection as destList, so ConvertItem updates the caller's
            // objects in place. The ref parameter itself is never reassigned.
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfoCollection destListTemp = destList;

            //更新対象への編集中データの相対位置リストを作成
            if (intStartIndex <= destListTemp.Count - 1)
            {
                // For example, with dest flags Modified, other, Modified and start 0,
                // arrMatchIndex becomes [0, 2].
                for (i = intStartIndex; i <= destListTemp.Count - 1; i++)
                {
                    switch (destListTemp[i].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // Array.Resize on a null array creates a new array of the requested
                            // length, so the first match allocates one element. Each later match
                            // grows the array by one.
                            Array.Resize(ref arrMatchIndex, intMatchCount + 1);
                            arrMatchIndex[intMatchCount] = i;
                            intMatchCount = intMatchCount + 1;
                            break;
                    }
                }

                //実データで更新
                if (intMatchCount > 0)
                {
                    // Continuing the example, a source list of Registered, other, Appended,
                    // Appended writes item 0 into slot 0 and item 2 into slot 2. The loop then
                    // stops at item 3 because both slots are used, and the method returns 2.
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo item in sourceList)
                    {
                        if (intSourceIndex >= intMatchCount) break;
                        switch (item.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended:
                                // The return value of ConvertItem is ignored, because the
                                // conversion mutates the existing destination object.
                                ConvertItem(item, destListTemp[arrMatchIndex[intSourceIndex]]);
                                intSourceIndex = intSourceIndex + 1;
                                break;

                        }
                    }
                }
            }

            return intSourceIndex;
        }

        /// <summary>
        /// ソースからトラック情報をコピー
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfo ConvertItem
            (DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo source,
          DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfo dest)
        {
            // A null source returns null and leaves any passed dest untouched.
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfo();
            }

            DataObjectV727.Device.UserAuth.Parameter.CTrackSetting tempDest=null;

            // tempDest is null, so a new CTrackSetting replaces dest.TrackSetting even when an
            // existing dest is being updated.
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref tempDest);

            // When the source has no counters, dest.TrackCounter is left as it was, and an
            // existing dest keeps its old counters.
            if (source.TrackCounter != null)
            {
                dest.TrackCounter = new DataObjectV727.Device.UserAuth.Parameter.CTrackCounter();
                dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                int i = 0;

                // Each counter list is recreated, so existing counters are replaced, not appended
                // to.
                dest.TrackCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                {
                    // A fresh null holder per pass makes ConvertTypeCounter allocate a new counter
                    // each time, instead of overwriting and re-adding one instance.
                    DataObjectV727.Device.UserAuth.Parameter.CTypeCounter tempDest2 = null;
                    dest.TrackCounter.TotalCounterList.Add(
                        ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref tempDest2));
                }

                dest.TrackCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                {
                    DataObjectV727.Device.UserAuth.Parameter.CTypeCounter tempDest2 = null;
                    dest.TrackCounter.CopyCounterList.Add(
                        ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref tempDest2));
                }

                dest.TrackCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                {
                    DataObjectV727.Device.UserAuth.Parameter.CTypeCounter tempDest2 = null;
                    dest.TrackCounter.PrintCounterList.Add(
                        ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref tempDest2));
                }

                dest.TrackCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                {
                    DataObjectV727.Device.UserAuth.Parameter.CTypeCounter tempDest2 = null;
                    dest.TrackCounter.ScanFaxCounterList.Add(
                        ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref tempDest2));
                }

                dest.TrackCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounterCollection();

                for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                {
                    DataObjectV727.Device.UserAuth.Parameter.CSizeCounter tempDest2 = null;
                    dest.TrackCounter.TotalSizeCounterList.Add(
                        ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref tempDest2));
                }
            }

            // The edit flag goes through Common.CCommon.GetEditFlag because the two versions use
            // separate EEditFlag enum types.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }
        /// <summary>
        /// トラックごとの情報をV40→V727に変換する
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting
            (DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting source,
          ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // Copies every V40 track setting field into dest, reusing dest when it is not null. It
            // then derives the V727 FunctionLimit strings, which are computed here rather than
            // copied.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTrackSetting();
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

            // function refers to dest.FunctionLimit itself, so the assignments below change dest.
            DataObjectV727.Device.UserAuth.Parameter.CFunctionLimit function = dest.FunctionLimit;

            // Copy, print-send and print share one rule. Color allowed gives "All" whatever the
            // black-and-white flag is, black-and-white only gives "BlackOnly", and neither gives
            // "Off". For example, ColorPrint.IsPrint false and BwPrint.IsPrint true set all three
            // strings to "BlackOnly".
            if ((source.ColorPrint.IsPrint && source.BwPrint.IsPrint))
            {
                function.EnableCopy2 = "All";
                function.EnablePrintSend2 = "All";
                function.EnablePrint2 = "All";
            }
            else if ((!source.ColorPrint.IsPrint && source.BwPrint.IsPrint))
            {
                function.EnableCopy2 = "BlackOnly";
                function.EnablePrintSend2 = "BlackOnly";
                function.EnablePrint2 = "BlackOnly";
            }
            else if ((source.ColorPrint.IsPrint && !source.BwPrint.IsPrint))
            {
                function.EnableCopy2 = "All";
                function.EnablePrintSend2 = "All";
                function.EnablePrint2 = "All";
            }
            else
            {
                function.EnableCopy2 = "Off";
                function.EnablePrintSend2 = "Off";
                function.EnablePrint2 = "Off";
            }

            // Fax and scan depend only on ColorSend and are never set to "Off" here: they become
            // "All" or "BlackOnly".
            if (source.ColorSend.IsSend)
            {
                function.EnableFaxSend2 = "All";
                function.EnableScan2 = "All";
            }
            else
            {
                function.EnableFaxSend2 = "BlackOnly";
                function.EnableScan2 = "BlackOnly";
            }
            // Both custom patterns are set to disabled on every conversion.
            dest.CopyCustomPattern.IsEnable = false;
            dest.ScanCustomPattern.IsEnable = false;

            return dest;
        }
        /// <summary>
        /// Copies the counter type and count into dest, creating dest when null, and returns the
        /// same reference.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter
            (DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter source,
          ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter();
            }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
            return dest;
        }
        /// <summary>
        /// Copies the size code and count into dest, creating dest when null, and returns the same
        /// reference.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter
            (DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter source,
          ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounter();
            }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;
            return dest;
        }

    }
}
