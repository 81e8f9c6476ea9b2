// Written from the V60toV79 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V60toV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

    /// <summary>
    /// Converts track records from the V60 data objects into V719 data objects. It can build a new
    /// collection, or overwrite chosen slots of an existing destination collection in place. Every
    /// nested part is copied value by value into V719 objects.
    /// </summary>
    public class CTrack
    {
#region  Functions for Collection 

        /// -----------------------------------------------------------------------------
        /// <summary>
        /// コレクションの変換
        /// </summary>
        /// <param name="sourceList">変換元の項目</param>
        /// <returns>変換先の項目</returns>
        /// <remarks>
        /// </remarks>
        /// -----------------------------------------------------------------------------
        public static DataObjectV719.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV60.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {
            // The result keeps the source order, and each entry is a new V719 item because
            // ConvertItem is given no destination.
            DataObjectV719.Device.UserAuth.CTrackInfoCollection dataItem = new DataObjectV719.Device.UserAuth.CTrackInfoCollection();

            // An empty sourceList gives an empty collection, and a null sourceList throws when
            // enumerated.
            foreach (DataObjectV60.Device.UserAuth.CTrackInfo item in sourceList)
            {
                // ConvertItem returns null for a null source item, and that null is added as an
                // entry rather than skipped.
                dataItem.Add(ConvertItem(item, null, IsMonochrome));
            }

            return dataItem;
        }
        /// -----------------------------------------------------------------------------
        /// <summary>
        /// コレクションへの設定
        /// </summary>
        /// <param name="sourceList">変換元の項目</param>
        /// <param name="destList">変換先のコレクション</param>
        /// <param name="intStartIndex">変換先の開始インデックス</param>
        /// <returns></returns>
        /// <remarks>
        /// </remarks>
        /// -----------------------------------------------------------------------------
        public static int MoveCollection(DataObjectV60.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV719.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {
            // idx lists the destination indices that may be overwritten, cnt is its length, and j
            // counts the slots written and is the return value.
            int i = default(int);
            int cnt = default(int);
            int[] idx = null;
            cnt = 0;

            int j = 0;

                // Nothing is converted and 0 is returned when intStartIndex is past the last
                // index.
                if (intStartIndex <= destList.Count - 1)
                {
                    // Scans from intStartIndex to the end. For example, with destList.Count 5 and
                    // intStartIndex 2, indices 2, 3 and 4 are checked.
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        // Only destination entries flagged Appended or Modified are recorded as
                        // slots. Entries with any other flag are never touched.
                        switch (((CEnumDefine.EEditFlag)(destList[i].EditFlag)))
                        {
                            case CEnumDefine.EEditFlag.Appended:
                            case CEnumDefine.EEditFlag.Modified:
                                // idx grows by one for each hit. Array.Resize on the null array
                                // makes a new array of length 1 the first time.
                                System.Array.Resize(ref idx, cnt + 1);
                                idx[cnt] = i;
                                cnt += 1;
                            break;
                        }
                    }

                    // With no recorded slot, sourceList is not read at all and the method returns
                    // 0.
                    if (cnt > 0)
                    {
                        foreach (DataObjectV60.Device.UserAuth.CTrackInfo item in sourceList)
                        {
                            // The source flag is of the V60 enum type, so it is compared against
                            // V60 values, not against the V719 values used above.
                            DataObjectV60.Device.Common.CEnumDefine.EEditFlag editFlag = item.EditFlag;
                            switch (((DataObjectV60.Device.Common.CEnumDefine.EEditFlag)(editFlag)))
                            {
                                // Only source items flagged Registered or Deleted are used, and
                                // the k-th such item goes into slot idx[k]. Example: destination
                                // flags at 2..4 are Appended, Registered, Modified, so idx = {2,
                                // 4} and cnt = 2. Source flags are Registered, Appended, Deleted,
                                // Registered. The first goes to dest[2], the third to dest[4], and
                                // the fourth is skipped because j has reached 2.
                                case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                    // Such source items beyond the cnt collected slots are
                                    // not written.
                                    if (j >= cnt) break;
                                    // The existing destination object is updated in place and the
                                    // return value is not needed. ConvertItem also resets that
                                    // slot's EditFlag from the source flag.
                                    ConvertItem(item, destList[idx[j]], IsMonochrome);
                                    j += 1;
                                break;
                            }
                        }
                    }
                }

            // The result is the number of slots overwritten, between 0 and cnt.
            return j;
        }
#endregion

#region  Functions for Item 

        /// -----------------------------------------------------------------------------
        /// <summary>
        /// 単一項目の変換
        /// </summary>
        /// <param name="source">変換元の項目</param>
        /// <param name="dest">変換先の項目</param>
        /// <returns>変換先の項目</returns>
        /// <remarks>
        /// </remarks>
        /// -----------------------------------------------------------------------------
        public static DataObjectV719.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV60.Device.UserAuth.CTrackInfo source, DataObjectV719.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
        {
            // destItem and dest name the same object. The method writes through destItem and
            // returns dest.
            DataObjectV719.Device.UserAuth.CTrackInfo destItem = default(DataObjectV719.Device.UserAuth.CTrackInfo);
            int i = default(int);
            // A null source gives null without touching dest.
            if (source == null)
            {
                return null;
            }
            // A given dest is updated in place, so any of its fields not assigned below keep their
            // old values.
            if (dest == null)
            {
                dest = new DataObjectV719.Device.UserAuth.CTrackInfo();
            }

            destItem = dest;
                // ConvertTrackSetting receives a null destination, so TrackSetting is replaced by
                // a new object instead of being merged with the one dest held. source.TrackSetting
                // is read without a null check.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                destItem.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
                // When the source has no counter, the destination's TrackCounter is left as it
                // was; for a newly created item that is whatever its constructor set.
                if (source.TrackCounter != null)
                {
                    // A new counter object replaces any earlier one. Each of the five lists below
                    // starts empty and gets one converted entry per source entry, in the same
                    // order.
                    destItem.TrackCounter = new DataObjectV719.Device.UserAuth.Parameter.CTrackCounter();
                        destItem.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        destItem.TrackCounter.TrackType = source.TrackCounter.TrackType;
                        i = 0;
                        destItem.TrackCounter.TotalCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // The bound Count - 1 makes an empty source list run zero times and leaves
                        // an empty destination list. A null source list throws.
                        for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            // Each call gets its own null variable, so every entry is a distinct
                            // new CTypeCounter.
                            destItem.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                        }
                        destItem.TrackCounter.CopyCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            destItem.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                        }
                        destItem.TrackCounter.PrintCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            destItem.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                        }
                        destItem.TrackCounter.ScanFaxCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            destItem.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                        }
                        destItem.TrackCounter.TotalSizeCounterList = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            // Size counters go through ConvertSizeCounter, which copies SizeCode
                            // and Count instead of a counter type.
                            destItem.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                        }
                }
                // The flag goes through CCommon.GetEditFlag because the V60 and V719 EditFlag
                // enums are distinct types.
                destItem.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                // Copied for every item, whether or not the source had a TrackCounter.
                destItem.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }
#endregion

        /// <summary>
        /// Creates dest when null. Nested objects such as TotalPrint, FunctionLimit and
        /// BoxNumberLimit are read from source and written on dest without null checks, so both
        /// objects must already hold them.
        /// </summary>
        public static DataObjectV719.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV60.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV719.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
        {
            if (dest == null) { dest = new DataObjectV719.Device.UserAuth.Parameter.CTrackSetting(); }
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
                dest.AccountStop = source.AccountStop;
                    // Nested values are copied field by field onto dest's existing sub-objects
                    // rather than replacing those sub-objects.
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
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                    // For a colour device, the three mode strings are copied unchanged.
                    if (!IsMonochrome)
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        // For a monochrome device, only the exact string "BlackOnly" becomes
                        // "All"; any other value, including null, is copied. Example: "BlackOnly"
                        // with IsMonochrome true gives "All", and with IsMonochrome false stays
                        // "BlackOnly".
                        if ((source.FunctionLimit.EnableCopy2 == "BlackOnly"))
                        {
                            dest.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        }
                        // Same rule as EnableCopy2, applied to the print mode.
                        if ((source.FunctionLimit.EnablePrint2 == "BlackOnly"))
                        {
                            dest.FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        }
                        // Same rule again, applied to the print-send mode.
                        if ((source.FunctionLimit.EnablePrintSend2 == "BlackOnly"))
                        {
                            dest.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                        }
                    }
                    // The scan and fax modes are copied whatever IsMonochrome is.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
            return dest;
        }
#region  Static Member 

        /// -----------------------------------------------------------------------------
        /// <summary>
        /// 単一項目の変換
        /// </summary>
        /// <param name="source">変換元の項目</param>
        /// <param name="dest">変換先の項目</param>
        /// <returns>変換先の項目</returns>
        /// <remarks>
        /// </remarks>
        /// -----------------------------------------------------------------------------
        public static DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV60.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Because dest is passed by ref, a caller's null variable also receives the new
            // instance. ConvertItem passes a fresh null each time, so it always gets a new object.
            if (dest == null)
            {
                dest = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounter();
            }

                // source is read without a check, so a null entry in a source counter list throws
                // here.
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }
        /// -----------------------------------------------------------------------------
        /// <summary>
        /// 単一項目の変換
        /// </summary>
        /// <param name="source">変換元の項目</param>
        /// <param name="dest">変換先の項目</param>
        /// <returns>変換先の項目</returns>
        /// <remarks>
        /// </remarks>
        /// -----------------------------------------------------------------------------
        public static DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV60.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Same pattern as ConvertTypeCounter: reuse dest when given, otherwise create it and
            // hand it back through the ref.
            if (dest == null)
            {
                dest = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounter();
            }

                // Only SizeCode and Count are carried over. The returned object is the same one
                // stored in dest.
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }

#endregion

    }
}
