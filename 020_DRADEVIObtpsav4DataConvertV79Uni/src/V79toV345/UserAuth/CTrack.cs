
/*
 * Converts V79 track records into V345 ones. CreateCollection builds a new V345 list with one
 * converted item per source item. MoveCollection writes converted source items into existing
 * destination items flagged Modified or Deleted, pairing them in order. ConvertItem always builds
 * a fresh TrackSetting through ConvertTrackSetting and rebuilds the counters with
 * ConvertTypeCounter and ConvertSizeCounter. ConvertTrackSetting derives the colour and
 * black-and-white print permissions, and colour send, from the V79 string-valued function limits
 * instead of the copied flags.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV345.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter;
    using OBJ_V345COMMON = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common;
    using OBJ_V79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using OBJ_V79PARAM = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
    using OBJ_V79COMMON = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;


    /// <summary>
    /// CTrack情報を変換するClass
    /// </summary>
    /// <remarks></remarks>
    public class CTrack
    {

        /// <summary>
        /// CTrack情報を作成
        /// </summary>
        /// <param name="sourceList">コピー元CTrack情報</param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static CTrackInfoCollection CreateCollection(OBJ_V79.CTrackInfoCollection sourceList)
        {
            // Result count and order match sourceList; an empty source gives an empty list.
            CTrackInfoCollection destList = new CTrackInfoCollection();

            foreach (OBJ_V79.CTrackInfo oTrackInfo in sourceList)
            {
                // A null dest makes ConvertItem create each destination item.
                destList.Add(ConvertItem(oTrackInfo, null));
            }

            return destList;
        }

        /// <summary>
        /// CTrack情報をコピー
        /// </summary>
        /// <param name="sourceList">コピー元CTrack情報</param>
        /// <param name="destList">コピー先CTrack情報</param>
        /// <param name="intStartIndex">Indexのスタート位置</param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static int MoveCollection(OBJ_V79.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex)
        {
            // Number of slots found; it also sizes aryIndex as it grows.
            int intFindIndex = 0;
            // Number of source items written; it indexes the next slot in aryIndex and is the
            // return value.
            int intNo = 0;
            // Destination indexes eligible to be overwritten; stays null when none are found.
            int[] aryIndex = null;
            int intEditFlagIndex = 0;


                // 変更、削除扱いになっているデータのインデックスを取得
                if (intStartIndex <= destList.Count - 1)
                {
                    // Scans from intStartIndex to the end; when intStartIndex is past the last
                    // item nothing is scanned and 0 is returned.
                    for (intEditFlagIndex = intStartIndex; intEditFlagIndex <= destList.Count - 1; intEditFlagIndex++)
                    {
                        // Only Modified and Deleted destination items become slots, in ascending
                        // index order.
                        switch (destList[intEditFlagIndex].EditFlag)
                        {
                            case OBJ_V345COMMON.CEnumDefine.EEditFlag.Modified:
                            case OBJ_V345COMMON.CEnumDefine.EEditFlag.Deleted:
                                System.Array.Resize(ref aryIndex, intFindIndex + 1);
                                aryIndex[intFindIndex] = intEditFlagIndex;
                                intFindIndex += 1;
                            break;
                        }
                    }
                }

                // データをコピー
                if (intFindIndex > 0)
                {
                    foreach (OBJ_V79.CTrackInfo oSource in sourceList)
                    {
                        // Source items flagged Modified, Deleted or Registered fill the slots in
                        // order. For example, take slots at indexes 1 and 3 and source flags
                        // Registered, Appended, Modified, Deleted. Then dest[1] gets the
                        // Registered item and dest[3] gets the Modified item. The Deleted item
                        // finds no slot, so 2 is returned.
                        switch (oSource.EditFlag)
                        {
                            case OBJ_V79COMMON.CEnumDefine.EEditFlag.Modified:
                            case OBJ_V79COMMON.CEnumDefine.EEditFlag.Deleted:
                            case OBJ_V79COMMON.CEnumDefine.EEditFlag.Registered:
                                // This break exits only the switch; the loop continues but
                                // converts nothing once all slots are used.
                                if (intNo >= intFindIndex) break;
                                // The destination item is updated in place, so the return value is
                                // not needed.
                                ConvertItem(oSource, destList[aryIndex[intNo]]);
                                intNo += 1;
                            break;
                        }
                    }
                }


            return intNo;
        }

        /// <summary>
        /// CTrack情報をコピー
        /// </summary>
        /// <param name="source">コピー元CTrack情報</param>
        /// <param name="dest">コピー先CTrack情報</param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static CTrackInfo ConvertItem(OBJ_V79.CTrackInfo source, CTrackInfo dest)
        {
            if ((source == null))
            {
                // A null source returns null and leaves dest unchanged.
                return null;
            }

            if ((dest == null))
            {
                // Without a dest a new item is created; otherwise the given item is updated in
                // place and returned.
                dest = new CTrackInfo();
            }

                // Passing a null reference makes ConvertTrackSetting create a new setting, so an
                // existing dest's TrackSetting is replaced, not updated.
                DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1);

                // CTrackが設定されていない場合がある
                if (!(source.TrackCounter == null))
                {
                    // A new counter object replaces any existing one, and each of the five lists
                    // is rebuilt from empty with one converted entry per source entry; without a
                    // source counter, dest.TrackCounter is left as it was.
                    dest.TrackCounter = new CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                        int index = 0;
                        dest.TrackCounter.TotalCounterList = new CTypeCounterCollection();
                        for (index = 0; index <= source.TrackCounter.TotalCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[index], ref refNull2));
                        }
                        dest.TrackCounter.CopyCounterList = new CTypeCounterCollection();
                        for (index = 0; index <= source.TrackCounter.CopyCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[index], ref refNull3));
                        }
                        dest.TrackCounter.PrintCounterList = new CTypeCounterCollection();
                        for (index = 0; index <= source.TrackCounter.PrintCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[index], ref refNull4));
                        }
                        dest.TrackCounter.ScanFaxCounterList = new CTypeCounterCollection();
                        for (index = 0; index <= source.TrackCounter.ScanFaxCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[index], ref refNull5));
                        }
                        dest.TrackCounter.TotalSizeCounterList = new CSizeCounterCollection();
                        for (index = 0; index <= source.TrackCounter.TotalSizeCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[index], ref refNull6));
                        }
                }

                // The edit flag is mapped to the V345 enum by Common.CCommon.GetEditFlag.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// CTrackSetting情報を変換する
        /// </summary>
        /// <param name="source">コピー元CTrackSetting情報</param>
        /// <param name="dest">コピー先CTrackSetting情報</param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static CTrackSetting ConvertTrackSetting(OBJ_V79PARAM.CTrackSetting source, ref CTrackSetting dest)
        {

            // A null reference from the caller gets a new object, which is also stored back
            // through ref.
            if ((dest == null))
            {
                dest = new CTrackSetting();
            }

                // Identity and password fields are copied directly; source and its nested limit
                // objects must be non-null, and dest's nested limit objects must already exist
                // since they are written into.
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;

                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                    // The IsPrint values copied for black-and-white and colour are overwritten
                    // further down from the function limit strings.
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                // This copied value is likewise overwritten below from the fax send and scan limit
                // strings.
                dest.ColorSend.IsSend = source.ColorSend.IsSend;

                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

                // FunctionLimit内を個別にチェックを行う
                OBJ_V79PARAM.CFunctionLimit oFunctionLimit = source.FunctionLimit;
                // Print permissions come from the copy, print send and print strings, with "All"
                // checked before "BlackOnly". Any "All" enables both colour and black-and-white;
                // otherwise any "BlackOnly" enables black-and-white only; otherwise both are off.
                // For example, EnableCopy2 = "BlackOnly" with EnablePrint2 = "All" gives both
                // true. Calling Equals on the literal lets null fields fall through without an
                // exception.
                if ("All".Equals(oFunctionLimit.EnableCopy2) ||  "All".Equals(oFunctionLimit.EnablePrintSend2) ||  "All".Equals(oFunctionLimit.EnablePrint2))
                {
                    // FunctionLimitのカラー印刷を判定
                    dest.ColorPrint.IsPrint = true;
                    dest.BwPrint.IsPrint = true;
                }
                else if ("BlackOnly".Equals(oFunctionLimit.EnableCopy2) ||  "BlackOnly".Equals(oFunctionLimit.EnablePrintSend2) ||  "BlackOnly".Equals(oFunctionLimit.EnablePrint2))
                {
                    dest.ColorPrint.IsPrint = false;
                    dest.BwPrint.IsPrint = true;
                }
                else
                {
                    dest.ColorPrint.IsPrint = false;
                    dest.BwPrint.IsPrint = false;
                }

                // Colour send is on only when fax send or scan is "All"; "BlackOnly" there counts
                // as off.
                if ("All".Equals(oFunctionLimit.EnableFaxSend2) ||  "All".Equals(oFunctionLimit.EnableScan2))
                {
                    // FunctionLimitのカラー送信を判定
                    dest.ColorSend.IsSend = true;
                }
                else
                {
                    dest.ColorSend.IsSend = false;
                }

                // Clears only the local reference; source.FunctionLimit itself is untouched.
                oFunctionLimit = null;

            return dest;
        }

        /// <summary>
        /// CTypeCounter情報をコピー
        /// </summary>
        /// <param name="source">コピー元CTypeCounter情報</param>
        /// <param name="dest">コピー先CTypeCounter情報</param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static CTypeCounter ConvertTypeCounter(OBJ_V79PARAM.CTypeCounter source, ref CTypeCounter dest)
        {

            // Creates a counter only for a null reference, returning it both through ref and as
            // the result; source must be non-null.
            if ((dest == null))
            {
                dest = new CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// CSizeCounter情報をコピー
        /// </summary>
        /// <param name="source">コピー元CSizeCounter情報</param>
        /// <param name="dest">コピー先CSizeCounter情報</param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static CSizeCounter ConvertSizeCounter(OBJ_V79PARAM.CSizeCounter source, ref CSizeCounter dest)
        {

            // Same pattern for paper-size counters, copying the size code and count.
            if ((dest == null))
            {
                dest = new CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;


            return dest;
        }


    }

}
