// Written from the V66toV77 copy of this class in DataConvertV77 (019), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66toV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66toV719.Common;

    public class CTrack
    {
#region Function
        /// <summary>
        /// [解説] CTrackInfoObjectの全メンバーをnewし、返却します。
        /// [機能]
        /// [備考]
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV719.Device.UserAuth.CTrackInfoCollection CreateCollection(CTrackInfoCollection sourceList, bool IsMonochrome)
        {

            // Builds a new V719 collection with one converted entry per source entry, in source
            // order; an empty source gives an empty collection.
            DataObjectV719.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV719.Device.UserAuth.CTrackInfoCollection();

            foreach (CTrackInfo newA in sourceList)
            {
                // Passing null as dest makes ConvertItem create a new CTrackInfo for each item. A
                // null source item makes ConvertItem return null, and that null is what gets
                // passed to Add.
                destList.Add(ConvertItem(newA, null, IsMonochrome));
            }

            return destList;

        }

        /// <summary>
        /// [解説] オブジェクトのコピーを行う
        /// [機能] 編集対象のCTrackInfoをDestTrackListに移動する。
        ///        その際にTrackIdの昇順にDestTrackListに移動する事で
        ///        CTrackInfoCollection「Add」判定をできるだけ回避する。
        ///        ※ CTrackInfoCollectionには２種類のAddがある。
        ///       　　・既存TrackId 編集移動
        ///       　　・新規TrackId 追加
        ///        このうち新規TrackId追加に関してはCTrackInfoCollectionをnewする
        ///        タイミングと追加順が同じであれば遷移しない。
        /// [備考]　sourceListは必ずTrackID順になっている想定
        /// </summary>
        /// <param name="sourceList">コピー元クラス 必ずTrackID順になっている
        /// </param>
        /// <param name="destList">コピー先クラス</param>
        /// <param name="intStartIndex">destList移動開始位置</param>
        /// <returns>移動した個数</returns>
        /// <remarks></remarks>
        public static int MoveCollection(CTrackInfoCollection sourceList, ref DataObjectV719.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {

            //【移動可能なdestListのIndexを求める】
            int intCount = 0;
            // intRetCount counts the source items written so far, indexes the next free slot in
            // aryDestIndex, and is the return value. Example: with slots {1, 3} and source flags
            // Registered, Deleted, Appended, Modified, the Registered item fills slot 1, the
            // Deleted item is skipped, the Appended item fills slot 3, and the Modified item finds
            // both slots used; the method returns 2.
            int intRetCount = 0;
            //移動可能なdestListのIndex
            int[] aryDestIndex = null;
            // wkDL is a second name for the same collection object, so changes made through it are
            // seen through destList. The destList reference itself is never replaced.
            DataObjectV719.Device.UserAuth.CTrackInfoCollection wkDL = destList;

            //移動可能なdestListのIndexをaryDestIndexに格納する
            if (intStartIndex <= wkDL.Count - 1)
            {
                // Scans from intStartIndex through the last index and collects the positions whose
                // V719 EditFlag is Deleted or Registered. Only those entries are overwritten;
                // entries with any other flag, and entries before intStartIndex, are left as they
                // are.
                for (int intCnt = intStartIndex; intCnt <= wkDL.Count - 1; intCnt++)
                {
                    switch (wkDL[intCnt].EditFlag)
                    {
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                            // The array grows by one per match, starting from null, so after the
                            // loop its length equals intCount.
                            System.Array.Resize(ref aryDestIndex, intCount + 1);
                            aryDestIndex[intCount] = intCnt;
                            intCount += 1;
                        break;
                    }
                }

                //【移動する】
                if (intCount > 0)
                {
                    // Pairing is purely by position: the k-th source item flagged Appended,
                    // Modified or Registered goes into the k-th collected slot. Nothing here sorts
                    // or checks TrackID order, so the result follows whatever order sourceList
                    // has.
                    foreach (CTrackInfo newA in sourceList)
                    {
                        switch (newA.EditFlag)
                        {
                            case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered:
                                // Each Add, Update or Readonly source item fills the next reusable
                                // slot in order; once every reusable slot is used, the remaining
                                // ones are not written. The slot's existing object is filled in
                                // place, so the return value is not needed.
                                if (intRetCount >= intCount) break;
                                ConvertItem(newA, wkDL[aryDestIndex[intRetCount]], IsMonochrome);
                                intRetCount += 1;
                            break;
                        }
                    }
                }

            }

            // Clearing the local alias has no effect on destList or its contents.
            wkDL = null;

            // Returns 0 when intStartIndex is beyond the last index or when no slot qualifies;
            // otherwise the result is at most the number of qualifying slots.
            return intRetCount;
        }

#region Convert

        /// <summary>
        /// [解説]
        /// [機能]
        /// [備考]
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV719.Device.UserAuth.CTrackInfo ConvertItem(CTrackInfo source, DataObjectV719.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
        {

            // A null source yields null and leaves any supplied dest unchanged. When dest is null
            // a new CTrackInfo is built. When an existing object is passed, as MoveCollection
            // does, its fields are overwritten in place and the same object is returned.
            if (source == null) { return null; }
            if (dest == null) { dest = new DataObjectV719.Device.UserAuth.CTrackInfo(); }


                // The null ref makes ConvertTrackSetting create a new CTrackSetting every time, so
                // dest.TrackSetting is replaced rather than updated, even on a reused dest.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);

                // When source.TrackCounter is null the dest counter is not touched, so a reused
                // dest keeps the counter it already had.
                if (source.TrackCounter != null)
                {
                    // A new counter object replaces any existing one, and every list below is
                    // newly created. Entries from a reused dest therefore never mix with converted
                    // ones, and each list ends up with the same count and order as its source
                    // list.
                    dest.TrackCounter = new DataObjectV719.Device.UserAuth.Parameter.CTrackCounter();


                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                        int intIdx = 0;

                        dest.TrackCounter.TotalCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();

                        // Each list loop runs from 0 to Count - 1, so an empty source list yields
                        // an empty destination list. The same pattern repeats for the Copy, Print,
                        // ScanFax and TotalSize lists.
                        for (intIdx = 0; intIdx <= source.TrackCounter.TotalCounterList.Count - 1; intIdx++)
                        {
                            // A fresh null ref per item makes ConvertTypeCounter build a new
                            // object every time, so no counter instance is shared between entries.
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[intIdx], ref refNull2));
                        }

                        dest.TrackCounter.CopyCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intIdx = 0; intIdx <= source.TrackCounter.CopyCounterList.Count - 1; intIdx++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[intIdx], ref refNull3));
                        }

                        dest.TrackCounter.PrintCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intIdx = 0; intIdx <= source.TrackCounter.PrintCounterList.Count - 1; intIdx++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[intIdx], ref refNull4));
                        }

                        dest.TrackCounter.ScanFaxCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intIdx = 0; intIdx <= source.TrackCounter.ScanFaxCounterList.Count - 1; intIdx++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intIdx], ref refNull5));
                        }

                        // V32で追加
                        dest.TrackCounter.TotalSizeCounterList = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();
                        // Size counters go through ConvertSizeCounter, which copies SizeCode and
                        // Count instead of CounterType and Count.
                        for (intIdx = 0; intIdx <= source.TrackCounter.TotalSizeCounterList.Count - 1; intIdx++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intIdx], ref refNull6));
                        }
                } // If Not source.TrackCounter Is Nothing Then

                // EditFlag and IsExecuteCounterClear are set whether or not TrackCounter was
                // present. The V66 flag goes through CCommon.GetEditFlag to produce the V719 value
                // stored on dest.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// [解説]
        /// [機能]
        /// [備考]
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV719.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV66.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV719.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
        {

            // A new target is created only when the caller's ref is null; a non-null dest is
            // filled in place. Either way the same object is left in the ref and returned. source
            // and its nested TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and
            // FunctionLimit objects are read directly, so they must be non-null.
            if (dest == null) { dest = new DataObjectV719.Device.UserAuth.Parameter.CTrackSetting(); }


                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
                dest.AccountStop = source.AccountStop;

                    // Nested settings are written into the objects dest already holds and are
                    // never replaced here, so those nested objects must already exist on dest.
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

                    dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput; //V64

                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                    // On colour targets the three mode strings for copy, print and print-send are
                    // copied as they are.
                    if (!IsMonochrome)
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        // On monochrome targets the value "BlackOnly" becomes "All" for copy,
                        // print and print-send. The comparison is exact and case-sensitive, and
                        // any other value, including null, is copied unchanged. Example:
                        // EnableCopy2 "BlackOnly" gives "All" when IsMonochrome is true and stays
                        // "BlackOnly" when it is false.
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
                    // The scan and fax-send settings are copied unchanged in both colour and
                    // monochrome modes.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;



            return dest;

        }

        /// <summary>
        /// [解説]
        /// [機能]
        /// [備考]
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV66.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // Uses the same create-or-fill pattern as ConvertTrackSetting. Every caller in this
            // class passes a null ref, so a new counter is built each time and only CounterType
            // and Count are carried over.
            if (dest == null) { dest = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounter(); }


                dest.CounterType = source.CounterType;
                dest.Count = source.Count;


            return dest;


        }

        /// <summary>
        /// [解説]
        /// [機能]
        /// [備考]
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV66.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            // Uses the same pattern for size counters: SizeCode and Count are copied into a new or
            // supplied object, which is returned and also left in the ref.
            if (dest == null) { dest = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounter(); }


                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;


            return dest;


        }


#endregion
#endregion

    }


}
