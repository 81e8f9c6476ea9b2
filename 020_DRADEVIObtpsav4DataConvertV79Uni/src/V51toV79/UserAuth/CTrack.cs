
/*
 * Converts V51 track records, made of settings plus usage counters, into V79 track records.
 * CreateCollection builds a new V79 collection by running ConvertItem over each source entry,
 * while MoveCollection writes chosen source entries into existing destination entries in place.
 * ConvertItem hands the settings to ConvertTrackSetting and each counter to ConvertTypeCounter or
 * ConvertSizeCounter, then copies the edit flag through CCommon.GetEditFlag. IsMonochrome is
 * passed down to ConvertTrackSetting, where it changes how the copy, print and print-send limits
 * are copied.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V51toV79.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V51toV79.Common;

    public class CTrack
    {
        /// <summary>
        /// CTrackInfoのコレクションを生成する
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="IsMonochrome"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV51.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {
            // The result has one element per source element, in source order. ConvertItem returns
            // null for a null source element, and that null is what gets passed to Add.
            DataObjectV79.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV79.Device.UserAuth.CTrackInfoCollection();
            foreach (DataObjectV51.Device.UserAuth.CTrackInfo s in sourceList)
            {
                destList.Add(ConvertItem(s, null, IsMonochrome));
            }
            return destList;
        }
        /// <summary>
        /// CTrackInfoコレクションの移送
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        /// <param name="IsMonochrome"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static int MoveCollection(DataObjectV51.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV79.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {
            // Holds the indices of destination entries that may be overwritten. It starts as null
            // and grows by one element per hit through Array.Resize, which accepts a null array
            // and allocates a new one.
            int[] intUpdateIndex = null;
            int intUpdateIndexCount = 0;
            // Counts the source entries actually written into the destination; this is also the
            // return value.
            int intUpdateCount = 0;
            // If the start index is past the last element, nothing is touched and the method
            // returns 0.
            if (intStartIndex <= destList.Count - 1)
            {
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    //UPDATEか新規のUPDATE対象のみ取り出す
                    switch (destList[i].EditFlag)
                    {
                        // Only Modified destination entries become slots. Entries with any other
                        // flag are skipped and keep their data.
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                            System.Array.Resize(ref intUpdateIndex, intUpdateIndexCount + 1);
                            intUpdateIndex[intUpdateIndexCount] = i;
                            intUpdateIndexCount += 1;
                        break;
                    }
                }
                if (intUpdateIndexCount > 0)
                {
                    // Example: intStartIndex is 2 and the destination flags at indices 2 to 4 are
                    // Modified, Deleted, Modified, so the slots are 2 and 4. With source flags
                    // Registered, Deleted, Appended, Modified, source 0 is written into index 2
                    // and source 2 into index 4. The loop then stops at source 3 and the method
                    // returns 2.
                    foreach (DataObjectV51.Device.UserAuth.CTrackInfo s in sourceList)
                    {
                        // Stopping once every slot is filled keeps the code from reading past the
                        // end of intUpdateIndex.
                        if (intUpdateCount >= intUpdateIndexCount)
                        {
                            break;
                        }
                        switch (s.EditFlag)
                        {
                            case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered:
                                // Source entries flagged Create, Update or NoChange are paired in
                                // order with the collected destination slots: the nth such source
                                // overwrites the nth Update or UpdNew entry. Other source entries
                                // use up no slot. Qualifying entries beyond the slots found are
                                // not written.
                                ConvertItem(s, destList[intUpdateIndex[intUpdateCount]], IsMonochrome);
                                intUpdateCount += 1;
                            break;
                        }
                    }
                }
            }
            return intUpdateCount;
        }
        /// <summary>
        /// CTrackInfo変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <param name="IsMonochrome"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV51.Device.UserAuth.CTrackInfo source, DataObjectV79.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
        {
            // A null source returns null and leaves any given dest unchanged.
            if (source == null)
            {
                return null;
            }
            // With no dest a new record is created. Otherwise the caller's object is updated and
            // returned, and MoveCollection relies on this in-place update.
            if (dest == null)
            {
                dest = new DataObjectV79.Device.UserAuth.CTrackInfo();
            }
                //Track設定
                //-------------------------------------------------------------------------------------------------------------------
                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                // refNull1 is null, so ConvertTrackSetting always builds a fresh CTrackSetting.
                // Any settings object already on dest is replaced, not updated.
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
                //Trackカウンター
                //-------------------------------------------------------------------------------------------------------------------
                if (source.TrackCounter == null == false)
                {
                    // The counters are rebuilt from scratch: each list below is a new collection
                    // filled with newly converted items, so no counter entries from an earlier
                    // dest survive.
                    dest.TrackCounter = new DataObjectV79.Device.UserAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                        //Total カウンターリスト取得
                        int cnt = 0; //ループカウンタ
                        dest.TrackCounter.TotalCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each loop runs Count times, so an empty source list gives an empty
                        // destination list. A fresh null reference per item makes
                        // ConvertTypeCounter allocate a new counter every time.
                        for (cnt = 0; cnt <= source.TrackCounter.TotalCounterList.Count - 1; cnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[cnt], ref refNull2));
                        }
                        dest.TrackCounter.CopyCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (cnt = 0; cnt <= source.TrackCounter.CopyCounterList.Count - 1; cnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[cnt], ref refNull3));
                        }
                        dest.TrackCounter.PrintCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (cnt = 0; cnt <= source.TrackCounter.PrintCounterList.Count - 1; cnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[cnt], ref refNull4));
                        }
                        dest.TrackCounter.ScanFaxCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (cnt = 0; cnt <= source.TrackCounter.ScanFaxCounterList.Count - 1; cnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[cnt], ref refNull5));
                        }
                        //Size カウンターリスト取得
                        dest.TrackCounter.TotalSizeCounterList = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounterCollection();
                        // Size counters go through ConvertSizeCounter, which copies the size code
                        // and the count.
                        for (cnt = 0; cnt <= source.TrackCounter.TotalSizeCounterList.Count - 1; cnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[cnt], ref refNull6));
                        }
                }
                // Flags not covered by GetEditFlag's cases become the V79 enum's zero value.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }
        /// <summary>
        /// CTrackSetting変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <param name="IsMonochrome"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV51.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV79.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
        {
            // When dest is null a new setting is created, and because dest is passed by ref the
            // caller's variable is set to it too. source must not be null, because its members are
            // read without a check.
            if (dest == null)
            {
                dest = new DataObjectV79.Device.UserAuth.Parameter.CTrackSetting();
            }
                //Track設定
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
                dest.AccountStop = source.AccountStop;
                //全色プリント回数
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                //モノクロプリント回数
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;
                //カラープリント回数
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;
                //色印字制限
                dest.ColorSend.IsSend = source.ColorSend.IsSend;
                //BOX数
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
                //FunctionLimit取得
                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput; //アドレスの手動入力
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb; //ScanToUSB
                    //購入オプションの有効/無効
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice; //PSAPC認証装置
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint; //MobilePRINT
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead; //ExternalStorageRead（USB read）
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser; //WebBrowser
                    //機能制限
                    if (IsMonochrome == false)
                    {
                        // A colour target takes the copy, print and print-send limits exactly as
                        // they are.
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        // On a monochrome target BlackOnly becomes All, and any other value, null
                        // included, is copied as it is; for example BlackOnly gives All and Off
                        // stays Off. Unlike CCommon.ConvertFunctionLimitForMonochrom, unknown
                        // values are not turned into Off. The comparison is exact, so "blackonly"
                        // is copied unchanged.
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
                    // Scan and fax-send limits are copied unchanged whatever IsMonochrome says.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
                //CPL
                //-------------------------------------------------------------------------------------------------------------------
                dest.CopyCustomPattern.IsEnable = false;
                dest.ScanCustomPattern.IsEnable = false;
            return dest;
        }
        /// <summary>
        /// CTypeCounter変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV51.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // As in ConvertTrackSetting, a null dest is allocated and handed back through the ref
            // parameter. source must be non-null, because its fields are read directly.
            if (dest == null)
            {
                dest = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounter();
            }
                dest.CounterType = source.CounterType; //認証カウンター：印刷プロセス種別
                dest.Count = source.Count; //カウンタ値
            return dest;
        }
        /// <summary>
        /// CSizeCounter変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV51.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Size counters follow the same pattern: a null dest is allocated and returned through
            // ref, and both fields are copied straight across.
            if (dest == null)
            {
                dest = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounter();
            }
                dest.SizeCode = source.SizeCode; //サイズコード
                dest.Count = source.Count; //カウンタ値
            return dest;
        }
    }
}
