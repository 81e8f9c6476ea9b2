
/*
 * Converts V54 track (account) records into V711 ones. CreateCollection builds a fresh V711 item
 * for each source item. MoveCollection instead writes converted source items into matching slots
 * of an existing V711 collection. Both use ConvertItem, which passes the work to
 * ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter. IsMonochrome is handed down
 * unchanged to ConvertTrackSetting, where it changes how three function-limit strings are copied.
 * Edit flags go through CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V54toV711.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;

    public class CTrack
    {

#region Collection操作用関数

        /// <summary>
        /// コレクションレベルの型変換
        /// </summary>
        /// <param name="sourceList">変換元のコレクション</param>
        /// <return>変換されたコレクション</return>
        /// <remarks></remarks>
        public static DataObjectV711.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV54.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {
            // Output order follows source order. Each item is converted with a null destination,
            // so ConvertItem allocates a new object for it.
            DataObjectV711.Device.UserAuth.CTrackInfoCollection dataList = new DataObjectV711.Device.UserAuth.CTrackInfoCollection();
            foreach (DataObjectV54.Device.UserAuth.CTrackInfo sourceItem in sourceList)
            {
                DataObjectV711.Device.UserAuth.CTrackInfo destItem = default(DataObjectV711.Device.UserAuth.CTrackInfo);
                // A null source item makes ConvertItem return null, and that null is what gets
                // passed to Add.
                destItem = ConvertItem(sourceItem, null, IsMonochrome);
                dataList.Add(destItem);
            }
            return dataList;
        }

#endregion

#region Item操作用関数
        /// <summary>
        /// アイテムレベルの型変換
        /// </summary>
        /// <param name="source">変換元のコレクション</param>
        /// <param name="dest">変換先のコレクション</param>
        /// <return>変換結果</return>
        /// <remarks></remarks>
        public static int MoveCollection(DataObjectV54.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV711.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {
            // iWork collects the indices of destination slots that can be overwritten. It is grown
            // one element at a time, and Array.Resize on a null array creates a new one-element
            // array. AddCount counts the collected slots, and destListCnt counts how many have
            // been filled.
            int[] iWork = null;
            int AddCount = 0;
            int destListCnt = 0;

            // If intStartIndex is past the last destination index, nothing is changed and 0 is
            // returned. For example, Count 3 with start 3 skips everything.
            if (intStartIndex <= destList.Count - 1)
            {
                for (int intLoopIndex = intStartIndex; intLoopIndex <= destList.Count - 1; intLoopIndex++)
                {
                    // Only destination items flagged Appended or Registered are eligible; slots
                    // with any other flag are left untouched.
                    switch (destList[intLoopIndex].EditFlag)
                    {
                        case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                            System.Array.Resize(ref iWork, AddCount + 1);
                            iWork[AddCount] = intLoopIndex;
                            AddCount = AddCount + 1;
                        break;
                    }
                }

                if (AddCount > 0)
                {
                    // Source items flagged Registered or Appended are paired, in order, with the
                    // collected slots. Example: destination flags [Registered, Deleted, Appended]
                    // from start 0 give iWork {0, 2}. Source flags [Appended, Modified,
                    // Registered, Appended] then write source 0 into slot 0 and source 2 into slot
                    // 2. Source 3 is not written because both slots are used.
                    foreach (DataObjectV54.Device.UserAuth.CTrackInfo sourceItem in sourceList)
                    {
                        switch (sourceItem.EditFlag)
                        {
                            case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended:
                                // This break leaves only the switch, not the foreach. The
                                // remaining source items are still visited but none are written.
                                if (destListCnt >= AddCount) break;
                                // The destination object is passed in, so ConvertItem updates it
                                // in place; the return value is not needed.
                                ConvertItem(sourceItem, destList[iWork[destListCnt]], IsMonochrome);
                                destListCnt = destListCnt + 1;
                            break;
                        }
                    }
                }
            }

            // Returns how many destination slots were overwritten, which is never more than
            // AddCount.
            return destListCnt;
        }

        /// <summary>
        /// アイテムレベルの型変換
        /// </summary>
        /// <param name="source">変換元のアイテム</param>
        /// <param name="dest">変換先のアイテム</param>
        /// <return>変換結果</return>
        /// <remarks></remarks>
        public static DataObjectV711.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV54.Device.UserAuth.CTrackInfo source, DataObjectV711.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
        {
            // A null source returns null without touching dest.
            if (source == null) { return null; }
            // When dest is supplied, that same object is updated and returned. Any property not
            // assigned below keeps its earlier value.
            if (dest == null) { dest = new DataObjectV711.Device.UserAuth.CTrackInfo(); }
                // The null reference makes ConvertTrackSetting create a new CTrackSetting. The
                // destination's previous TrackSetting is therefore replaced, not updated, and its
                // colour properties that are not copied hold a new object's values.
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);

                // When the source has no TrackCounter, dest.TrackCounter is left as it was.
                if (source.TrackCounter != null)
                {
                    // A new counter object is created. Each of its five lists is rebuilt as a new
                    // collection, and every element is converted in source order.
                    dest.TrackCounter = new DataObjectV711.Device.UserAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                        // The same index i is reset by each of the five loops below.
                        var i = 0;
                        dest.TrackCounter.TotalCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            // A fresh null reference for each element makes ConvertTypeCounter
                            // allocate a new V711 counter every time.
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                        }
                        dest.TrackCounter.CopyCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                        }
                        dest.TrackCounter.PrintCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                        }
                        dest.TrackCounter.ScanFaxCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                        }
                        dest.TrackCounter.TotalSizeCounterList = new DataObjectV711.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            // Size counters go through ConvertSizeCounter, which copies SizeCode
                            // and Count.
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                        }
                }
                // The edit flag is mapped by member name, and IsExecuteCounterClear is copied as
                // is.
                dest.EditFlag = DataConvertV711.UnityToUnity.V54toV711.Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// アイテムレベルの型変換
        /// </summary>
        /// <param name="source">変換元のコレクション</param>
        /// <param name="dest">変換先のコレクション</param>
        /// <return>変換結果</return>
        /// <remarks></remarks>
        public static DataObjectV711.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV54.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV711.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
        {
            // If dest is null, a new object is created and assigned both to the ref argument and
            // to the return value. Otherwise the caller's object is updated in place and returned.
            if (dest == null) { dest = new DataObjectV711.Device.UserAuth.Parameter.CTrackSetting(); }
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
                dest.AccountStop = source.AccountStop;

                    // Nested objects such as TotalPrint, BwPrint and FunctionLimit are assigned
                    // into rather than replaced. They must already exist on both source and dest,
                    // or a NullReferenceException follows.
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                //★Color追加プロパティはUnityToUnityで初期化しない
                    // Only these three colour properties are copied. Any other colour-print
                    // properties on the destination keep the values it already had.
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
                    // On a colour device, the three strings are copied unchanged.
                    if (IsMonochrome == false)
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        //Mono Sop 場合"BlackOnly"をAllとして設定
                        if ((source.FunctionLimit.EnableCopy2 == "BlackOnly"))
                        {
                            dest.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        }

                        // Follows the same "BlackOnly" to "All" rule as EnableCopy2.
                        if ((source.FunctionLimit.EnablePrint2 == "BlackOnly"))
                        {
                            dest.FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        }

                        // Follows the same "BlackOnly" to "All" rule as EnableCopy2.
                        if ((source.FunctionLimit.EnablePrintSend2 == "BlackOnly"))
                        {
                            dest.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                        }
                    }
                    // Scan and fax limits are copied whatever IsMonochrome is.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
            return dest;
        }

        /// <summary>
        /// アイテムレベルの型変換
        /// </summary>
        /// <param name="source">変換元のコレクション</param>
        /// <param name="dest">変換先のコレクション</param>
        /// <return>変換結果</return>
        /// <remarks></remarks>
        public static DataObjectV711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV54.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV711.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Uses the same create-or-reuse rule as ConvertTrackSetting. Only CounterType and
            // Count are copied.
            if (dest == null) { dest = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounter(); }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// アイテムレベルの型変換
        /// </summary>
        /// <param name="source">変換元のコレクション</param>
        /// <param name="dest">変換先のコレクション</param>
        /// <return>変換結果</return>
        /// <remarks></remarks>
        public static DataObjectV711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV54.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV711.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Uses the same create-or-reuse rule. Only SizeCode and Count are copied.
            if (dest == null) { dest = new DataObjectV711.Device.UserAuth.Parameter.CSizeCounter(); }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }
#endregion

    }

}
