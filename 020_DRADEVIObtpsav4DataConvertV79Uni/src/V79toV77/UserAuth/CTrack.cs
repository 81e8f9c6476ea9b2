
/*
 * Converts V79 user authentication track settings and their counters into V77 objects.
 * CreateCollection builds a new V77 list with one new item per source entry, while MoveCollection
 * writes source items into chosen slots of an existing V77 list in place. Both go through
 * ConvertItem, which builds the track setting with ConvertTrackSetting and each counter entry with
 * ConvertTypeCounter or ConvertSizeCounter. The monochrome flag and the app option matter only in
 * ConvertTrackSetting, where they can narrow the copy, print and print-send limits.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV77.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV77.Device;
    using v79 = DRADEVIO.bt.psa.v4.DataObjectV79;
    using v77 = DRADEVIO.bt.psa.v4.DataObjectV77;
    using _V79toV77 = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV77;
    using CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine;
    using CAppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption;

    /// <summary>
    /// ユーザ認証トラック設定クラス
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// ユーザ認証トラック設定リストから別のユーザ認証トラック設定リストへの変換
        /// </summary>
        public static v77.Device.UserAuth.CTrackInfoCollection CreateCollection(v79.Device.UserAuth.CTrackInfoCollection sourceList, CAppOption oAppOption, bool IsMonochrome)
        {
            // The default value is replaced at once, so the method always returns a new list,
            // which is empty when sourceList is empty.
            v77.Device.UserAuth.CTrackInfoCollection destList = default(v77.Device.UserAuth.CTrackInfoCollection);

            destList = new v77.Device.UserAuth.CTrackInfoCollection();

            foreach (v79.Device.UserAuth.CTrackInfo sourceParam in sourceList)
            {
                // A null dest makes ConvertItem build a new V77 item; a null source entry comes
                // back as null and is added as a null element.
                destList.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo)sourceParam, null, oAppOption, IsMonochrome));
            }

            return destList;
        }
        /// <summary>
        /// ユーザー認証トラック設定リストから別のユーザー認証トラック設定リストへの移動
        /// </summary>
        /// <returns>変換件数</returns>
        public static int MoveCollection(v79.Device.UserAuth.CTrackInfoCollection sourceList, ref v77.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, CAppOption oAppOption, bool IsMonochrome)
        {
            // Holds the destList indexes that may be overwritten. Array.Resize grows it by one per
            // hit and creates it on the first hit while it is still null.
            int[] indexList = null;
            // Counts the source items already written; it is also the index of the next free slot
            // in indexList and the return value.
            int editListMaxCount = 0;
            int editListCountIndex = 0;
            int i = default(int);
                v77.Device.UserAuth.CTrackInfo destParams = default(v77.Device.UserAuth.CTrackInfo);
                // Nothing is written and 0 is returned when intStartIndex is past the last index.
                if (intStartIndex <= destList.Count - 1)
                {
                    // Collects Registered and Deleted slots from intStartIndex onward and skips
                    // other flags. Example: start 2 with flags Registered, Appended, Deleted at 2,
                    // 3, 4 gives indexList {2, 4}.
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        destParams = destList[i];

                        switch (destParams.EditFlag)
                        {
                            case CEnumDefine.EEditFlag.Registered:
                            case CEnumDefine.EEditFlag.Deleted:
                                System.Array.Resize(ref indexList, editListCountIndex + 1);
                                indexList[editListCountIndex] = i;
                                editListCountIndex += 1;
                            break;
                        }
                    }
                    // With no slot found, the source list is not read and 0 is returned.
                    if (editListCountIndex > 0)
                    {
                        // Registered and Appended source items fill the slots in order, and other
                        // flags are passed over. Continuing the example, sources Appended,
                        // Deleted, Registered, Appended write the first into destList[2] and the
                        // third into destList[4]. The fourth finds no slot, and 2 is returned.
                        foreach (v79.Device.UserAuth.CTrackInfo sourceParams in sourceList)
                        {
                            switch (sourceParams.EditFlag)
                            {
                                case v79.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case v79.Device.Common.CEnumDefine.EEditFlag.Appended:
                                    // The break only leaves the switch, so the loop runs on but
                                    // writes nothing once every slot is used.
                                    if (editListMaxCount >= editListCountIndex) break;
                                    // ConvertItem overwrites the existing V77 object in place, so
                                    // its return value is not needed and destList itself is never
                                    // reassigned.
                                    ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo)sourceParams, destList[indexList[editListMaxCount]], oAppOption, IsMonochrome);
                                    editListMaxCount += 1;
                                break;
                            }
                        }
                    }
                }

            // Returns how many destList items were overwritten, at most the number of slots found.
            return editListMaxCount;
        }
        /// <summary>
        /// ユーザー認証トラック設定から別のユーザー認証トラック設定への必要項目の変換
        /// </summary>
        public static v77.Device.UserAuth.CTrackInfo ConvertItem(v79.Device.UserAuth.CTrackInfo source, v77.Device.UserAuth.CTrackInfo dest, CAppOption oAppOption, bool IsMonochrome)
        {

            // A null source returns null and leaves any given dest untouched.
            if (source == null)
            {
                return null;
            }
            if (dest == null)
            {
                dest = new v77.Device.UserAuth.CTrackInfo();
            }

                DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                // refNull1 starts null, so ConvertTrackSetting always makes a new setting object;
                // the old TrackSetting of a reused dest is replaced, not updated.
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, oAppOption, IsMonochrome);
                // Without source counters, dest.TrackCounter is not written, so a reused dest
                // keeps its old counters.
                if (source.TrackCounter != null)
                {
                    // A new counter object and new lists replace any old ones; each entry is
                    // converted into its own new object through a fresh null ref.
                    dest.TrackCounter = new v77.Device.UserAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                        int i = 0;
                        dest.TrackCounter.TotalCounterList = new v77.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each loop runs Count times, so every destination list keeps the source
                        // order and length, and an empty source list gives an empty one.
                        for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                        }
                        dest.TrackCounter.CopyCounterList = new v77.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                        }
                        dest.TrackCounter.PrintCounterList = new v77.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                        }
                        dest.TrackCounter.ScanFaxCounterList = new v77.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                        }
                        dest.TrackCounter.TotalSizeCounterList = new v77.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                        }
                }
                // The edit flag and the clear request are copied whether or not counters were
                // present.
                dest.EditFlag = _V79toV77.Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }
        /// <summary>
        /// ユーザー認証トラック設定パラメータから別のユーザー認証トラック設定パラメータへの必要項目の変換
        /// </summary>
        public static v77.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(v79.Device.UserAuth.Parameter.CTrackSetting source, ref v77.Device.UserAuth.Parameter.CTrackSetting dest, CAppOption oAppOption, bool IsMonochrome)
        {
            // Through the ref, a caller passing null gets the created object back in its variable
            // as well as in the return value.
            if (dest == null) { dest = new v77.Device.UserAuth.Parameter.CTrackSetting(); }

                // source must not be null, because its members are read with no check.
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;

                dest.AccountStop = source.AccountStop;

                    // The nested limit objects are written into, not created, so they must already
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

                    // The values are narrowed only when the device is monochrome and the option is
                    // false. Example: with IsMonochrome true and the option false, EnableCopy2
                    // "All" becomes "BlackOnly" and any other value passes unchanged; with the
                    // option true, "All" stays "All".
                    if (IsMonochrome && !oAppOption.BulkFunctionConvertTrueIsColor)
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
                        // On a colour device, or with the option set, all three values are copied
                        // as they are.
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }

                    // Scan and fax send are never narrowed by the monochrome rule.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
            return dest;
        }
        /// <summary>
        /// 種別別カウントパラメータから別の種別別カウントパラメータへの必要項目の変換
        /// </summary>
        public static v77.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(v79.Device.UserAuth.Parameter.CTypeCounter source, ref v77.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // Creates dest only when it is null, so a given object is updated in place; source
            // must not be null.
            if (dest == null) { dest = new v77.Device.UserAuth.Parameter.CTypeCounter(); }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }
        /// <summary>
        /// サイズ別カウントパラメータから別のサイズ別カウントパラメータへの必要項目の変換
        /// </summary>
        public static v77.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(v79.Device.UserAuth.Parameter.CSizeCounter source, ref v77.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            // Follows the same pattern as ConvertTypeCounter: a null dest is replaced by a new
            // object, and then the size code and count are copied.
            if (dest == null) { dest = new v77.Device.UserAuth.Parameter.CSizeCounter(); }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }

    }

}
