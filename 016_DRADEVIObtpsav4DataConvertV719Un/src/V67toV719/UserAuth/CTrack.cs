// Written from the V67toV77 copy of this class in DataConvertV77 (019), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V67toV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V67toV719.Common;


    /// <summary>
    /// Converts V67 track records, with their settings and counters, into V719 objects;
    /// IsMonochrome is passed down to ConvertTrackSetting, the only place where it changes the
    /// result.
    /// </summary>
    public class CTrack
    {

#region メソッド

#region Convert

        /// <summary>
        ///新しいS-Classコレクションを返す。
        /// </summary>
        /// <param name="sourceList">元のオブジェクト</param>
        public static DataObjectV719.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV67.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {

            DataObjectV719.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV719.Device.UserAuth.CTrackInfoCollection();
            foreach (DataObjectV67.Device.UserAuth.CTrackInfo sourceData in sourceList)
            {
                // Each source item becomes a brand new V719 object; a null item in the source list
                // is added as null, because ConvertItem returns null for it.
                destList.Add(ConvertItem(sourceData, null, IsMonochrome));
            }

            return destList;
        }

        /// <summary>
        ///コレクションの特定の位置から足りない分を新しいS-Classオブジェクトを追加し、残りを上書きする
        /// </summary>
        /// <param name="sourceList">D-Classコレクション</param>
        /// <param name="destList">S-Classコレクション</param>
        /// <param name="intStartIndex">S-Class側の開始位置</param>
        /// <returns>移送数</returns>
        public static int MoveCollection(DataObjectV67.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV719.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {
            // intAllArray holds the indices of dest entries that may be overwritten and grows one
            // slot at a time; intAllArrayCount is its length, and intSourceCount counts the items
            // written so far and is the return value.
            int[] intAllArray = null;
            int intAllArrayCount = 0;
            int intSourceCount = 0;

            //操作詳細を取得
                // When intStartIndex is not below Count - 1, nothing is moved and 0 is returned.
                // For example, with Count 5 and start 4 no entry is touched.
                if (intStartIndex <= destList.Count - 1)
                {
                    // Scans from intStartIndex to the end of destList and records the index of
                    // every entry flagged Appended or Modified; entries with any other flag are
                    // never touched. Example: with Count 5, start 2, and flags Appended,
                    // Registered, Modified at indices 2 to 4, intAllArray becomes {2, 4}.
                    for (int intCount = intStartIndex; intCount <= destList.Count - 1; intCount++)
                    {
                        switch (destList[intCount].EditFlag)
                        {
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // Array.Resize on a null array creates a new one, so the first
                                // match yields a one-element array.
                                System.Array.Resize(ref intAllArray, intAllArrayCount + 1);
                                intAllArray[intAllArrayCount] = intCount;
                                intAllArrayCount += 1;
                            break;
                        }
                    }

                    //追加か上書きがあった場合に処理を行う。
                    if (intAllArrayCount > 0)
                    {
                        // Source items flagged Registered or Modified are written in source order
                        // into the recorded dest slots in index order; source items with other
                        // flags are skipped. With slots {2, 4} and source flags Modified, Deleted,
                        // Registered, Registered, the first item goes to dest[2], the third to
                        // dest[4], and the fourth finds no slot left.
                        foreach (DataObjectV67.Device.UserAuth.CTrackInfo data in sourceList)
                        {
                            switch (data.EditFlag)
                            {
                                case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    // This break leaves only the switch, so once every slot is
                                    // filled the loop keeps running but converts nothing more.
                                    if (intSourceCount >= intAllArrayCount) break;
                                    // ConvertItem updates the existing dest object in place, so
                                    // the list keeps the same instance at that index.
                                    ConvertItem(data, destList[intAllArray[intSourceCount]], IsMonochrome);
                                    intSourceCount += 1;
                                break;
                            }
                        }
                    }
                }

            // Returns how many source items were written: 0 when the start index is past the end
            // or no slot qualified, and never more than the number of recorded slots.
            return intSourceCount;
        }

        /// <summary>
        ///S-ClassオブジェクトにD-Classオブジェクトの内容をコピーする。
        /// </summary>
        /// <remarks>TEST:あり OK:2011/01/20</remarks>
        public static DataObjectV719.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV67.Device.UserAuth.CTrackInfo source, DataObjectV719.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
        {

            // A null source gives null without creating a dest, even when a dest was passed in.
            if (source == null) { return null; }
            // With no dest a new object is built; otherwise the caller's object is overwritten in
            // place and returned.
            if (dest == null) { dest = new DataObjectV719.Device.UserAuth.CTrackInfo(); }

                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                // Passing a null ref makes ConvertTrackSetting build a new setting, so dest's
                // previous TrackSetting object is replaced, not updated.
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
                // Counters are rebuilt only when the source has them; with a null source
                // TrackCounter, dest keeps whatever TrackCounter it already had.
                if (source.TrackCounter == null == false)
                {
                    // A new counter object and fresh lists are made each time, so counters from an
                    // earlier conversion into the same dest are discarded rather than merged;
                    // every source counter list must be non-null.
                    dest.TrackCounter = new DataObjectV719.Device.UserAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                        dest.TrackCounter.TotalCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each element is converted to a new V719 object in the same order; an
                        // empty source list gives an empty list.
                        for (int intCount = 0; intCount <= source.TrackCounter.TotalCounterList.Count - 1; intCount++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[intCount], ref refNull2));
                        }
                        dest.TrackCounter.CopyCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (int intCount = 0; intCount <= source.TrackCounter.CopyCounterList.Count - 1; intCount++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[intCount], ref refNull3));
                        }
                        dest.TrackCounter.PrintCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (int intCount = 0; intCount <= source.TrackCounter.PrintCounterList.Count - 1; intCount++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[intCount], ref refNull4));
                        }
                        dest.TrackCounter.ScanFaxCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (int intCount = 0; intCount <= source.TrackCounter.ScanFaxCounterList.Count - 1; intCount++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intCount], ref refNull5));
                        }

                        dest.TrackCounter.TotalSizeCounterList = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (int intCount = 0; intCount <= source.TrackCounter.TotalSizeCounterList.Count - 1; intCount++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intCount], ref refNull6));
                        }
                }

                // EditFlag goes through GetEditFlag, so a V67 flag with no case there becomes the
                // V719 enum default.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        ///S-ClassオブジェクトにTrackSettingの内容をコピーする。
        /// </summary>
        public static DataObjectV719.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV67.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV719.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
        {

            // source must be non-null here; dest is created when null, and because it is passed by
            // ref, the new object is also handed back through the caller's variable.
            if (dest == null) { dest = new DataObjectV719.Device.UserAuth.Parameter.CTrackSetting(); }
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
                dest.AccountStop = source.AccountStop;
                    // These nested objects are written into, not replaced, so they must already
                    // exist on dest.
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
                    // When IsMonochrome is false, the three values are copied as they are.
                    if (IsMonochrome == false)
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        // When IsMonochrome is true, each of these three values that equals
                        // "BlackOnly" becomes "All" and any other value is copied unchanged; for
                        // example, EnableCopy2 "BlackOnly" gives "All". The comparison is ordinal
                        // and case-sensitive.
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
                    // The scan and fax send values are copied whatever the value of IsMonochrome.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
            return dest;

        }

        /// <summary>
        ///S-ClassオブジェクトにTypeCounterの内容をコピーする。
        /// </summary>
        public static DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV67.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // dest is created when null and returned, and through the ref it is also given back to
            // the caller; source must be non-null.
            if (dest == null) { dest = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounter(); }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        ///S-ClassオブジェクトにSizeCounterの内容をコピーする。
        /// </summary>
        public static DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV67.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            // Creates dest when null, also returning it through the ref; source must be non-null.
            if (dest == null) { dest = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounter(); }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }
#endregion

#endregion
    }
}
