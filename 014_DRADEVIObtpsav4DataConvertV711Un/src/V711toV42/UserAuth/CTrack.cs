

/*
 * Copies V711 user-auth track records, with their settings and usage counters, into the V42 model.
 * CreateCollection builds a new list with one converted entry per source. MoveCollection instead
 * overwrites entries already in a V42 list, pairing Registered or Modified sources in order with
 * Registered or Modified destination entries from a start index. Both go through ConvertItem,
 * which rebuilds TrackSetting through ConvertTrackSetting and rebuilds the counter lists through
 * ConvertTypeCounter and ConvertSizeCounter. ConvertTrackSetting derives the V42 print and
 * colour-send permissions from the V711 function limits and overrides the plain field copies.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV42.UserAuth
{
    using static DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV42.Common.CCommon;
    using V711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
    using V42 = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth;
    using V711Common = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;
    using V42Common = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common;

    public class CTrack
    {

        /// <summary>
        /// (Track)リストアイテムをコピーする
        /// </summary>
        /// <param name="sourceList">移動元リスト</param>
        /// <returns>リストアイテム</returns>
        public static V42.CTrackInfoCollection CreateCollection(V711.CTrackInfoCollection sourceList)
        {

            // Every source item yields one entry. For a null source item, ConvertItem returns null
            // and that null is passed to Add.
            V42.CTrackInfoCollection destList = new V42.CTrackInfoCollection();

            //リストコピー
            foreach (V711.CTrackInfo sourceItem in sourceList)
            {
                // A null dest makes ConvertItem allocate a fresh V42 CTrackInfo for each item.
                destList.Add(ConvertItem(sourceItem, null));
            }

            return destList;
        }

        /// <summary>
        /// (Track)リストアイテムをコピーする
        /// </summary>
        /// <param name="sourceList">移動元リスト</param>
        /// <param name="destList">移動先リスト</param>
        /// <param name="intStartIndex">開始インデックス</param>
        /// <returns>件数</returns>
        public static int MoveCollection(V711.CTrackInfoCollection sourceList, ref V42.CTrackInfoCollection destList, int intStartIndex)
        {

            // intDestIndex starts null and grows by one element per matching entry through
            // Array.Resize; intSourceIndexCount counts writes and selects the next slot.
            int[] intDestIndex = null;
            int intDestIndexCount = 0;
            int intSourceIndexCount = 0;
            int id = default(int);

            //IDから移動先リストのコレクション内のインデックスを取得
                // Nothing is updated unless intStartIndex is below Count - 1, so a start at the
                // last entry or an empty list returns 0.
                if (intStartIndex <= destList.Count - 1)
                {
                    // The scan includes intStartIndex itself and the last entry, so a start equal
                    // to Count - 1 still examines one entry; only a start at or beyond Count skips
                    // the scan. intStartIndex must not be negative, since destList is indexed from
                    // it directly.
                    for (id = intStartIndex; id <= destList.Count - 1; id++)
                    {
                        // Here the writable slots are Modified and Registered entries, unlike the
                        // address conversion, which uses Appended and Modified. Appended, Deleted
                        // and any other entries are left alone.
                        switch (destList[id].EditFlag)
                        {
                            case V42Common.CEnumDefine.EEditFlag.Modified:
                            case V42Common.CEnumDefine.EEditFlag.Registered:
                                System.Array.Resize(ref intDestIndex, intDestIndexCount + 1);
                                intDestIndex[intDestIndexCount] = id;
                                intDestIndexCount += 1;
                            break;
                        }
                    }

                    //インデックスが取得できた場合
                    if (intDestIndexCount > 0)
                    {
                        // Sources are taken in list order and paired with slots in ascending index
                        // order. For example, with slots 2 and 4 and sources flagged Modified,
                        // Deleted, Registered, the first source goes to entry 2, the third goes to
                        // entry 4, and 2 is returned.
                        foreach (V711.CTrackInfo sourceItem in sourceList)
                        {
                            switch (sourceItem.EditFlag)
                            {
                                case V711Common.CEnumDefine.EEditFlag.Registered:
                                case V711Common.CEnumDefine.EEditFlag.Modified:
                                    // Pairs by position: the nth source item flagged eRegister,
                                    // eAlreadyRegister or eEdit overwrites the nth recorded entry.
                                    // Matching source items beyond the recorded entries are not
                                    // written.
                                    if (intSourceIndexCount >= intDestIndexCount) break;
                                    // When the count check above breaks, it leaves only the
                                    // switch, so the foreach still visits the remaining sources
                                    // but writes none. The entry is changed in place and the
                                    // return value is ignored. A null entry at that index would
                                    // therefore get a new object that is never stored.
                                    ConvertItem(sourceItem, destList[intDestIndex[intSourceIndexCount]]);
                                    intSourceIndexCount += 1;
                                break;
                            }
                        }
                    }
                }
            // Returns how many destination entries were overwritten, or 0 when the start is past
            // the end or nothing matched.
            return intSourceIndexCount;
        }

        /// <summary>
        /// (Track)リストをコピーする
        /// </summary>
        /// <param name="source">移動元リスト</param>
        /// <param name="dest">移動先リスト</param>
        public static V42.CTrackInfo ConvertItem(V711.CTrackInfo source, V42.CTrackInfo dest)
        {

            //チェック
            if (source == null)
            {

                // A null source returns null without touching dest, even when a dest was supplied.
                return null;

            }
            else
            {

                //Nullチェック
                if (dest == null)
                {
                    dest = new V42.CTrackInfo();
                }

                //コピー

                    //アイテム(Track)
                    DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                    // Passing a null reference makes ConvertTrackSetting allocate a new setting,
                    // so any TrackSetting already on dest is replaced, not updated.
                    dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1);

                    // With no source counter, dest.TrackCounter is left as it was, so an
                    // overwritten entry keeps its old counters.
                    if (source.TrackCounter != null)
                    {
                        int i = default(int);

                        //.TrackCounter
                        dest.TrackCounter = new V42.Parameter.CTrackCounter();
                            // A new TrackCounter replaces the old one, and each counter list is
                            // rebuilt from empty in source order, so no stale counters remain.
                            // Every source list must be non-null because its Count is read.
                            dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                            dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                            i = 0;
                            dest.TrackCounter.TotalCounterList = new V42.Parameter.CTypeCounterCollection();

                            for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                                dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                            }

                            dest.TrackCounter.CopyCounterList = new V42.Parameter.CTypeCounterCollection();

                            for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                                dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                            }

                            dest.TrackCounter.PrintCounterList = new V42.Parameter.CTypeCounterCollection();

                            for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                                dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                            }

                            dest.TrackCounter.ScanFaxCounterList = new V42.Parameter.CTypeCounterCollection();

                            for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                                dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                            }

                            dest.TrackCounter.TotalSizeCounterList = new V42.Parameter.CSizeCounterCollection();

                            for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                                dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                            }
                    }

                    //EditFlag
                    dest.EditFlag = GetEditFlag(source.EditFlag);

                    //IsExecuteCounterClear
                    dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


                // Returns the object that was passed as dest when one was given, otherwise the
                // newly created one.
                return dest;

            }

        }

        /// <summary>
        /// TrackTrackSettingをコピーする
        /// </summary>
        /// <param name="source">移動元TrackSetting</param>
        /// <param name="dest">移動先TrackSetting</param>
        public static V42.Parameter.CTrackSetting ConvertTrackSetting(V711.Parameter.CTrackSetting source, ref V42.Parameter.CTrackSetting dest)
        {

            //Nullチェック
            if (dest == null)
            {
                // Unlike ConvertItem, this method does not check source, so a null source throws
                // when its first field is read.
                dest = new V42.Parameter.CTrackSetting();
            }

            //コピー
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
                dest.AccountStop = source.AccountStop;
                //TotalPrint
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                //BwPrint
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;
                //ColorPrint
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;
                //Color Send
                    dest.ColorSend.IsSend = source.ColorSend.IsSend;
                //BoxNumberLimit
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
                //FunctionLimit
                    // This block runs after the plain copy above, so it overrides the IsPrint
                    // values copied from BwPrint and ColorPrint. "All" on any of copy, print-send
                    // or print takes precedence over "BlackOnly" on another. For example,
                    // EnableCopy2 = "BlackOnly" with EnablePrint2 = "All" grants both colour and
                    // black-and-white.
                    if ("All".Equals(source.FunctionLimit.EnableCopy2) ||  "All".Equals(source.FunctionLimit.EnablePrintSend2) ||  "All".Equals(source.FunctionLimit.EnablePrint2))
                    {
                        dest.ColorPrint.IsPrint = true;
                        dest.BwPrint.IsPrint = true;
                    }
                    else if ("BlackOnly".Equals(source.FunctionLimit.EnableCopy2) ||  "BlackOnly".Equals(source.FunctionLimit.EnablePrintSend2) ||  "BlackOnly".Equals(source.FunctionLimit.EnablePrint2))
                    {
                        dest.ColorPrint.IsPrint = false;
                        dest.BwPrint.IsPrint = true;
                    }
                    else
                    {
                        // Reached when none of the three settings is "All" or "BlackOnly",
                        // including null or any other text; both print permissions end up false.
                        dest.ColorPrint.IsPrint = false;
                        dest.BwPrint.IsPrint = false;
                    }

                    // Colour sending depends only on fax send and scan, and only "All" turns it
                    // on; "BlackOnly" counts as off. For example, EnableFaxSend2 = "BlackOnly"
                    // with EnableScan2 = "All" sets IsSend to true. The literal is the receiver of
                    // Equals, so a null setting compares as false without throwing, and the match
                    // is case-sensitive.
                    if ("All".Equals(source.FunctionLimit.EnableFaxSend2) ||  "All".Equals(source.FunctionLimit.EnableScan2))
                    {
                        dest.ColorSend.IsSend = true;
                    }
                    else
                    {
                        dest.ColorSend.IsSend = false;
                    }

            // Returns dest, which the caller also receives through the ref parameter.
            return dest;

        }


        /// <summary>
        /// TrackTypeCounterをコピーする
        /// </summary>
        /// <param name="source">移動元TypeCounter</param>
        /// <param name="dest">移動先TypeCounter</param>
        public static V42.Parameter.CTypeCounter ConvertTypeCounter(V711.Parameter.CTypeCounter source, ref V42.Parameter.CTypeCounter dest)
        {

            // Every caller in this file passes null, so a new counter is made for each copied
            // entry.
            if (dest == null)
            {
                dest = new V42.Parameter.CTypeCounter();
            }

                // source must be non-null, because its fields are read without a check.
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;

        }

        /// <summary>
        /// TrackSizeCounterをコピーする
        /// </summary>
        /// <param name="source">移動元SizeCounter</param>
        /// <param name="dest">移動先SizeCounter</param>
        public static V42.Parameter.CSizeCounter ConvertSizeCounter(V711.Parameter.CSizeCounter source, ref V42.Parameter.CSizeCounter dest)
        {

            // As in ConvertTypeCounter, each call from ConvertItem gets a new object, and source
            // must be non-null.
            if (dest == null)
            {
                dest = new V42.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;

        }

    }
}
