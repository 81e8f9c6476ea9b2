// Written from the V79toV55 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV55.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
    using V2 = DRADEVIO.bt.psa.v2;

    /// <summary>
    /// Converts user-auth track data, meaning the track settings and usage counters, from the V7.19
    /// object model to V5.5. It can build a new collection or overwrite matching items of an
    /// existing V5.5 collection in place.
    /// </summary>
    public class CTrack
    {

        /// <summary>
        /// CTrackInfoCollectionのコレクションを作成します
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換先</returns>
        /// <remarks></remarks>
        public static DataObjectV55.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList, V2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            DataObjectV55.Device.UserAuth.CTrackInfoCollection destList = default(DataObjectV55.Device.UserAuth.CTrackInfoCollection);
            destList = new DataObjectV55.Device.UserAuth.CTrackInfoCollection();
            // Each item is converted with dest null, so every result is a new V5.5 object. Order
            // is kept, an empty source yields an empty collection, and a null item adds a null
            // entry because ConvertItem returns null for it.
            foreach (DataObjectV719.Device.UserAuth.CTrackInfo item in sourceList)
            {
                destList.Add(ConvertItem(item, null, oAppOption, IsMonochrome));
            }
            return destList;
        }

        /// <summary>
        /// Collectionを移し替える
        /// </summary>
        /// <param name="sourceList">移し替え元Collection</param>
        /// <param name="destList">移し替え先Collection</param>
        /// <param name="intStartIndex">移し替え先StartIndex</param>
        /// <returns>移し替えた数</returns>
        /// <remarks></remarks>
        public static int MoveCollection(DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV55.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, V2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // arrIndex starts null. System.Array.Resize allocates it on the first match and then
            // grows it by one element per further match.
            int[] arrIndex = null;
            int intIndexCounter = 0;
            int intMovedCounter = 0;

                // Collection runs only when intStartIndex is not past the last index. For
                // example, with Count 5, intStartIndex must be 4 or less, and otherwise 0 is
                // returned.
                if (intStartIndex <= destList.Count - 1)
                {
                    // 削除・更新の競合がある場合に更新の直前に移し替えるためのIndex配列作成
                    for (int index = intStartIndex; index <= destList.Count - 1; index++)
                    {
                        // Only Modified and Registered destination items from intStartIndex onward
                        // are recorded as targets; Appended, Deleted and other items are never
                        // overwritten. Example: flags [Appended, Modified, Deleted, Registered]
                        // with intStartIndex 1 give arrIndex [1, 3] and intIndexCounter 2.
                        switch (destList[index].EditFlag)
                        {
                            case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered:
                                System.Array.Resize(ref arrIndex, intIndexCounter + 1);
                                arrIndex[intIndexCounter] = index;
                                intIndexCounter = intIndexCounter + 1;
                            break;
                        }
                    }

                    // With no target slots, arrIndex stays null and sourceList is not read at all,
                    // so 0 is returned.
                    if (intIndexCounter > 0)
                    {
                        foreach (DataObjectV719.Device.UserAuth.CTrackInfo item in sourceList)
                        {
                            switch (item.EditFlag)
                            {
                                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    // Pairing is by position, not by TrackID. The n-th source item
                                    // flagged Same, Modify or DbNull overwrites the n-th collected
                                    // slot. Such source items beyond the collected slots are not
                                    // written. The returned object is not used because the list
                                    // item itself is filled in.
                                    if (intMovedCounter >= intIndexCounter) break;
                                    // The break above leaves only the switch, so the foreach keeps
                                    // running but writes nothing more once every slot is filled.
                                    // Continuing the example, with three Registered or Modified
                                    // source items the first fills dest[1], the second fills
                                    // dest[3] and the third is skipped.
                                    ConvertItem(item, destList[arrIndex[intMovedCounter]], oAppOption, IsMonochrome);
                                    intMovedCounter = intMovedCounter + 1;
                                break;
                            }
                        }
                    }
                }

            // Returns the number of destination items overwritten, which is 2 in the example.
            // destList is never reassigned; the caller's collection changes only through its
            // items.
            return intMovedCounter;

        }

        /// <summary>
        /// 1Itemの変換を行います.
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="dest">変換先データ</param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV55.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV719.Device.UserAuth.CTrackInfo source, DataObjectV55.Device.UserAuth.CTrackInfo dest, V2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // A null source yields null and leaves any supplied dest untouched.
            if (source == null) { return null; }
            // When dest is supplied, as MoveCollection does, that object is updated in place and
            // returned; otherwise a new item is filled.
            if (dest == null) { dest = new DataObjectV55.Device.UserAuth.CTrackInfo(); }
                // refNull1 is null, so ConvertTrackSetting always builds a new CTrackSetting, and
                // any TrackSetting already on dest is replaced rather than merged.
                // source.TrackSetting must be non-null, because ConvertTrackSetting reads its
                // fields without a check.
                DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, oAppOption, IsMonochrome);
                // When source has no TrackCounter, dest's counter is left as it was. It stays null
                // for a new item and keeps the existing counter of a reused dest item.
                if (source.TrackCounter != null)
                {
                    // A fresh counter and fresh lists are built each time, so counts held by an
                    // earlier dest counter are dropped. Each of the five source lists must be
                    // non-null, and its entries are copied in source order.
                    dest.TrackCounter = new DataObjectV55.Device.UserAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        // TrackID and TrackType are copied unchanged, with no mapping between
                        // versions.
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                        int intcnt = 0;

                        dest.TrackCounter.TotalCounterList = new DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intcnt = 0; intcnt <= source.TrackCounter.TotalCounterList.Count - 1; intcnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            // Each refNullN is a new null variable, so ConvertTypeCounter creates
                            // a separate CTypeCounter for every entry and never reuses one object
                            // across lists.
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[intcnt], ref refNull2));
                        }

                        dest.TrackCounter.CopyCounterList = new DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intcnt = 0; intcnt <= source.TrackCounter.CopyCounterList.Count - 1; intcnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[intcnt], ref refNull3));
                        }

                        dest.TrackCounter.PrintCounterList = new DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intcnt = 0; intcnt <= source.TrackCounter.PrintCounterList.Count - 1; intcnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[intcnt], ref refNull4));
                        }

                        dest.TrackCounter.ScanFaxCounterList = new DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intcnt = 0; intcnt <= source.TrackCounter.ScanFaxCounterList.Count - 1; intcnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intcnt], ref refNull5));
                        }

                        dest.TrackCounter.TotalSizeCounterList = new DataObjectV55.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (intcnt = 0; intcnt <= source.TrackCounter.TotalSizeCounterList.Count - 1; intcnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            // Size counters follow the same pattern through ConvertSizeCounter,
                            // giving one new CSizeCounter per source entry.
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intcnt], ref refNull6));
                        }
                }
                // EditFlag and IsExecuteCounterClear are set even when TrackCounter is null. A
                // flag that GetEditFlag does not map becomes the V5.5 enum's default.
                dest.EditFlag = DataConvertV719.UnityToUnity.V719toV55.Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// CTrackSettingの変換を行います.
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="dest">変換先データ</param>
        /// <param name="oAppOption">AppOption情報</param>
        /// <param name="IsMonochrome">AppOption:白黒/カラー判断</param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV55.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV719.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV55.Device.UserAuth.Parameter.CTrackSetting dest, V2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // A null dest is replaced with a new object, and because dest is passed by ref, the
            // caller's variable receives it too. source must be non-null.
            if (dest == null) { dest = new DataObjectV55.Device.UserAuth.Parameter.CTrackSetting(); }
                //変換元=>変換先へフィールドのコピー
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
                dest.AccountStop = source.AccountStop;
                    // The nested limit objects TotalPrint, BwPrint, ColorPrint, ColorSend,
                    // BoxNumberLimit and FunctionLimit are written into and not created, so dest
                    // must already hold them. Only IsSend is carried over for ColorSend.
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
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;

                    // The downgrade applies only when the target is monochrome and
                    // BulkFunctionConvertTrueIsColor is false. In that case an exact "All" becomes
                    // "BlackOnly" for copy, print and print-send, and any other value is kept. For
                    // example, EnableCopy2 "All" and EnablePrint2 "Off" give "BlackOnly" and
                    // "Off". The == compare is ordinal and case-sensitive, so "all" is left as it
                    // is.
                    if (IsMonochrome && oAppOption.BulkFunctionConvertTrueIsColor == false)
                    {
                        if (source.FunctionLimit.EnableCopy2 == "All")
                        {
                            dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        }
                        if (source.FunctionLimit.EnablePrint2 == "All")
                        {
                            dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        }
                        if (source.FunctionLimit.EnablePrintSend2 == "All")
                        {
                            dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                        }
                    }
                    else
                    {
                        // For a colour target, or when the option is set, all three values are
                        // copied unchanged, including "All".
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    // Scan and fax-send limits never go through the monochrome downgrade and are
                    // always copied as they are.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
            return dest;
        }

        /// <summary>
        /// 種類別カウンターの変換を行います.
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="dest">変換先データ</param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV55.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV55.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Creates dest when it is null, and by ref the caller's variable sees the new object.
            // source must be non-null.
            if (dest == null) { dest = new DataObjectV55.Device.UserAuth.Parameter.CTypeCounter(); }

                //変換元=>変換先へフィールドのコピー
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// 用紙サイズカウンターの変換を行います.
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="dest">変換先データ</param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV55.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV55.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Works the same as ConvertTypeCounter but for a paper-size counter, copying SizeCode
            // and Count one to one.
            if (dest == null) { dest = new DataObjectV55.Device.UserAuth.Parameter.CSizeCounter(); }

                //変換元=>変換先へフィールドのコピー
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }

    }
}
