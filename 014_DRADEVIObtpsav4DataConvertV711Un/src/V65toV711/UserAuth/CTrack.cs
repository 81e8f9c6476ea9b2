
/*
 * Converts V65 user-auth track records, which hold settings and counters, into V711 track objects.
 * CreateCollection builds a new collection with one converted item per source item. MoveCollection
 * instead overwrites chosen existing destination items in place. Both paths go through
 * ConvertItem, which fills the settings through ConvertTrackSetting and each counter list through
 * ConvertTypeCounter or ConvertSizeCounter, then maps EditFlag through CCommon. IsMonochrome is
 * passed down unchanged and only changes the three colour-class function limits in the settings.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V65toV711.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV65.Device;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V65toV711.Common;


    public class CTrack
    {

        /// <summary>
        /// Each item is converted in source order with a null dest, so every entry is a new V711
        /// object. An empty source gives an empty collection, and a null source item adds the null
        /// that ConvertItem returns.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {

            //Track
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfoCollection list = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfoCollection();
            DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo itemSorce = default(DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo);
            foreach (var itemSorce_ in sourceList)
            {
                itemSorce = (DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo)itemSorce_;
                list.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo)itemSorce, null, IsMonochrome));
            }

            return list;

        }

        /// <summary>
        /// Overwrites destination items in place rather than adding new ones, pairing them in order
        /// with qualifying source items, and returns how many were overwritten. The items
        /// themselves change, but the destList reference is never reassigned.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {
            //Track
            int[] intIndex = null;
            int intAddCnt = 0;
            int intUpdCnt = 0;

                // Nothing is changed and 0 is returned when the start index is past the last
                // destination item.
                if (intStartIndex <= destList.Count - 1)
                {
                    // Only positions at or after intStartIndex whose V711 flag is Appended or
                    // Modified are collected. Items with any other flag are never touched.
                    for (int i = intStartIndex; i <= destList.Count - 1; i++)
                    {

                        switch (destList[i].EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:

                                // Array.Resize on a null array creates a new array of the
                                // requested length, so the first match needs no separate
                                // allocation.
                                System.Array.Resize(ref intIndex, intAddCnt + 1);
                                intIndex[intAddCnt] = i;
                                intAddCnt = intAddCnt + 1;
                            break;
                        }
                    }

                    // Example: with intStartIndex 2 and flags Registered, Appended, Modified,
                    // Appended at positions 2 to 5, intIndex becomes {3,4,5} and intAddCnt becomes
                    // 3.
                    if (intAddCnt > 0)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo itemSorce = default(DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo);
                        //同期依頼の場合、未追加分を追加
                        foreach (var itemSorce_ in sourceList)
                        {
                            itemSorce = (DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo)itemSorce_;
                            // A source item qualifies when its V65 flag is Registered, Appended or
                            // Modified. The n-th qualifying source item overwrites the destination
                            // item at intIndex[n].
                            switch (itemSorce.EditFlag)
                            {
                                case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified:

                                    // This break leaves only the switch. Once every collected
                                    // position is filled, the loop still visits the remaining
                                    // source items but writes nothing, so surplus source items are
                                    // dropped. With too few qualifying source items, the later
                                    // positions keep their old contents.
                                    if (intUpdCnt >= intAddCnt) break;
                                    // The return value is ignored because ConvertItem writes into
                                    // the destination object it is given.
                                    ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo)itemSorce, destList[intIndex[intUpdCnt]], IsMonochrome);

                                    intUpdCnt = intUpdCnt + 1;
                                break;
                            }
                        }
                    }

                }

            // The result is the smaller of the qualifying source count and the collected position
            // count. In the example, two qualifying source items would give 2 and leave position 5
            // unchanged.
            return intUpdCnt;

        }

        /// <summary>
        /// A null source returns null and leaves dest alone. A null dest gets a new object.
        /// Otherwise the given object is updated and returned, which MoveCollection relies on.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
        {

            if (null == source)
            {
                return null;
            }

            //Track
            if (null == dest)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfo();
            }


                // A null is passed here, so ConvertTrackSetting always builds a new settings
                // object. A reused dest gets its TrackSetting replaced, not updated.
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                dest.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);

                // This reads as "source.TrackCounter is not null". When it is null,
                // dest.TrackCounter is not assigned: a new dest keeps whatever its constructor
                // set, and a reused dest keeps its old counters.
                if (null == source.TrackCounter == false)
                {
                    // A new counter object and new lists are created, so a reused dest's old
                    // counter entries are discarded rather than merged.
                    dest.TrackCounter = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                        int intCnt = 0;

                        //####TotalCounterList
                        dest.TrackCounter.TotalCounterList =  new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Because the bound is Count - 1 with <=, an empty list skips the loop.
                        // Entries are converted one by one in order, and a null dest is passed so
                        // each entry is a new object.
                        for (intCnt = 0; intCnt <= source.TrackCounter.TotalCounterList.Count - 1; intCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(  CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList[intCnt], ref refNull2));
                        }

                        //####CopyCounterList
                        dest.TrackCounter.CopyCounterList =  new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intCnt = 0; intCnt <= source.TrackCounter.CopyCounterList.Count - 1; intCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(  CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList[intCnt], ref refNull3));
                        }

                        //####PrintCounterList
                        dest.TrackCounter.PrintCounterList =  new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intCnt = 0; intCnt <= source.TrackCounter.PrintCounterList.Count - 1; intCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(  CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList[intCnt], ref refNull4));
                        }

                        //####ScanFaxCounterList
                        dest.TrackCounter.ScanFaxCounterList =  new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intCnt = 0; intCnt <= source.TrackCounter.ScanFaxCounterList.Count - 1; intCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(  CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intCnt], ref refNull5));
                        }

                        // Size counters go through ConvertSizeCounter, which carries SizeCode
                        // where the other lists carry CounterType.
                        dest.TrackCounter.TotalSizeCounterList =  new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (intCnt = 0; intCnt <= source.TrackCounter.TotalSizeCounterList.Count - 1; intCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(  CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intCnt], ref refNull6));
                        }


                }

                // EditFlag and IsExecuteCounterClear are copied whether or not the source had
                // counters.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


            return dest;

        }


        /// <summary>
        /// A null dest is replaced by a new object, which is also written back to the caller
        /// through ref. Nested values such as TotalPrint, BwPrint and FunctionLimit are assigned
        /// into dest's existing sub-objects rather than replacing them.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
        {

            if (null == dest)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting();
            }

                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;

                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;

                dest.AccountStop = source.AccountStop;

                    // For TotalPrint only Limit and IsLimitOn are copied, while the
                    // black-and-white and colour blocks also carry IsPrint.
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;


                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                //カラー
                dest.ColorSend.IsSend = source.ColorSend.IsSend;

                //BOX
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

                //機能制限
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;

                    // On non-monochrome targets all three values are copied unchanged. On
                    // monochrome targets only the exact, case-sensitive string "BlackOnly" becomes
                    // "All". For example, EnableCopy2 "BlackOnly" becomes "All", while any other
                    // value, including null, is copied unchanged.
                    if (!IsMonochrome)
                    {
                        //白黒以外なら全設定値を設定
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        //白黒ならコピー/プリント/プリント送信のカラー区分をAllに統一(カラー用の値を入れると画面表示が崩れるため)
                        if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        }
                        if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        }
                        if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                        }
                    }

                    // Scan and fax-send limits are copied unchanged whatever the value of
                    // IsMonochrome.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;



            return dest;

        }

        /// <summary>
        /// This uses the same ref pattern as ConvertTrackSetting. The callers shown pass null, so
        /// every call returns a new counter with the source type and count.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            if (null == dest)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;

        }

        /// <summary>
        /// This mirrors ConvertTypeCounter for size counters. It copies SizeCode and Count into
        /// dest, or into a new object when dest is null.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            if (null == dest)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;

        }

    }

}
