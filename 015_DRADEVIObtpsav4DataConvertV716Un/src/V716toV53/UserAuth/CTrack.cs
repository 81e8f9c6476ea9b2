// Written from the V79toV53 copy of this class in DataConvertV79 (020), read as V7.16.
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV53.UserAuth
{
    using V716 = DRADEVIO.bt.psa.v4.DataObjectV716;
    using V53 = DRADEVIO.bt.psa.v4.DataObjectV53;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
    using AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

    /// <summary>
    /// Converts V7.16 track records, their settings and their counters into V5.3 objects. It can
    /// build a new collection or overwrite selected slots of an existing V5.3 collection.
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// Every source entry goes through ConvertItem with a null dest, so each result entry is a
        /// newly created object. A null source entry makes ConvertItem return null, and that null
        /// is added to the result.
        /// </summary>
        public static V53.Device.UserAuth.CTrackInfoCollection CreateCollection(V716.Device.UserAuth.CTrackInfoCollection sourceList, AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            V53.Device.UserAuth.CTrackInfoCollection rtnValue = new V53.Device.UserAuth.CTrackInfoCollection();
            foreach (V716.Device.UserAuth.CTrackInfo element in sourceList)
            {
                rtnValue.Add(ConvertItem(element, null, oAppOption, IsMonochrome));
            }
            return rtnValue;
        }

        /// <summary>
        /// Fills existing destination slots instead of appending. First it records the indexes of
        /// destination entries flagged Appended or Modified, from intStartIndex on. Then it walks
        /// the source and writes each entry flagged Registered or Modified into the next recorded
        /// slot, returning the number of slots written. Example: dest flags [Modified, Appended,
        /// Deleted, Modified, Appended] with intStartIndex 1 record slots 1, 3 and 4. Source flags
        /// [Registered, Appended, Modified] qualify twice, so slots 1 and 3 are overwritten and 2
        /// is returned.
        /// </summary>
        public static int MoveCollection(V716.Device.UserAuth.CTrackInfoCollection sourceList, ref V53.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            int[] arrSrc = null;
            int cnt = default(int);
            int n = default(int);
            arrSrc = null;
            cnt = 0;
            n = 0;

                // Nothing is converted and 0 is returned when intStartIndex is past the last
                // index.
                if (intStartIndex <= destList.Count - 1)
                {
                    for (int i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        switch (destList[i].EditFlag)
                        {
                            case V53.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case V53.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // Array.Resize on a null array creates a one-element array, so
                                // arrSrc grows by one per matching slot and ends with cnt indexes
                                // in ascending order.
                                System.Array.Resize(ref arrSrc, cnt + 1);
                                arrSrc[cnt] = i;
                                cnt += 1;
                            break;
                        }
                    }

                    // When no slot qualifies, the source is not walked at all and n stays 0.
                    if (cnt > 0)
                    {
                        foreach (V716.Device.UserAuth.CTrackInfo element in sourceList)
                        {
                            switch (element.EditFlag)
                            {
                                case V716.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case V716.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    // The nth qualifying source entry overwrites the nth collected
                                    // destination slot in place, and the return value is not
                                    // needed. Qualifying source entries beyond the collected slots
                                    // are not written.
                                    if (n >= cnt) break;
                                    ConvertItem(element, destList[arrSrc[n]],  oAppOption, IsMonochrome);
                                    n += 1;
                                break;
                            }
                        }
                    }
                }
            return n;
        }

        /// <summary>
        /// With a null dest a new CTrackInfo is created. With a non-null dest, as MoveCollection
        /// passes, that object is updated in place and also returned. A null source returns null
        /// before dest is touched.
        /// </summary>
        public static V53.Device.UserAuth.CTrackInfo ConvertItem(V716.Device.UserAuth.CTrackInfo source, V53.Device.UserAuth.CTrackInfo dest, AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            if (source == null) { return null; }
            if (dest == null) { dest = new V53.Device.UserAuth.CTrackInfo(); }
                DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                // TrackSetting is always replaced by a newly created object, because refNull1 is
                // null and ConvertTrackSetting allocates when its dest is null. Settings already
                // on dest are not merged.
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, oAppOption, IsMonochrome);
                // When the source has no TrackCounter, dest keeps whatever TrackCounter it already
                // had. Otherwise a new counter object with freshly built lists replaces it.
                if (source.TrackCounter != null)
                {
                    dest.TrackCounter = new V53.Device.UserAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                        int lngCnt = 0;
                        dest.TrackCounter.TotalCounterList = new V53.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // The loop runs from 0 to Count - 1, so an empty source list yields an
                        // empty list, while a null list throws at Count.
                        for (lngCnt = 0; lngCnt <= source.TrackCounter.TotalCounterList.Count - 1; lngCnt++)
                        {
                            // The null local is declared inside the loop so each call gets null
                            // and allocates a new counter. A local reused across iterations would
                            // hold the previous counter, which would then be overwritten and added
                            // again.
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[lngCnt], ref refNull2));
                        }
                        dest.TrackCounter.CopyCounterList = new V53.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (lngCnt = 0; lngCnt <= source.TrackCounter.CopyCounterList.Count - 1; lngCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[lngCnt], ref refNull3));
                        }
                        dest.TrackCounter.PrintCounterList = new V53.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (lngCnt = 0; lngCnt <= source.TrackCounter.PrintCounterList.Count - 1; lngCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[lngCnt], ref refNull4));
                        }
                        dest.TrackCounter.ScanFaxCounterList = new V53.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (lngCnt = 0; lngCnt <= source.TrackCounter.ScanFaxCounterList.Count - 1; lngCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[lngCnt], ref refNull5));
                        }

                        dest.TrackCounter.TotalSizeCounterList = new V53.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (lngCnt = 0; lngCnt <= source.TrackCounter.TotalSizeCounterList.Count - 1; lngCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[lngCnt], ref refNull6));
                        }
                }
                // EditFlag and IsExecuteCounterClear are copied whether or not a counter was
                // present.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// source is dereferenced without a null check. The nested objects of dest, such as
        /// TotalPrint, BwPrint and FunctionLimit, are written without being created here, so they
        /// must already exist on a new CTrackSetting.
        /// </summary>
        public static V53.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(V716.Device.UserAuth.Parameter.CTrackSetting source, ref V53.Device.UserAuth.Parameter.CTrackSetting dest, AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            if (dest == null) { dest = new V53.Device.UserAuth.Parameter.CTrackSetting(); }
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
                dest.AccountStop = source.AccountStop;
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

                    // Because && short-circuits, oAppOption is read only when IsMonochrome is
                    // true, so a null option object does not fail here when IsMonochrome is false.
                    // For a monochrome device whose option is anything but true, an exact,
                    // case-sensitive "All" for copy, print and print-send becomes "BlackOnly", and
                    // every other value passes through. Example: EnableCopy2 "All" gives
                    // "BlackOnly", while EnablePrint2 "BlackOnly" stays "BlackOnly".
                    if (true == IsMonochrome && true != oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        if ("All" == source.FunctionLimit.EnableCopy2)
                        {
                            dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        }
                        if ("All" == source.FunctionLimit.EnablePrint2)
                        {
                            dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        }
                        if ("All" == source.FunctionLimit.EnablePrintSend2)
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
                        // When IsMonochrome is false or the option is true, all three values are
                        // copied unchanged, "All" included.
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    // Scan and fax-send limits are never remapped; both branches leave them to
                    // these plain copies.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
            return dest;
        }

        /// <summary>
        /// When dest is null a new counter is created and, through ref, also stored in the caller's
        /// variable. A non-null dest is overwritten in place. source must not be null.
        /// </summary>
        public static V53.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V716.Device.UserAuth.Parameter.CTypeCounter source, ref V53.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null) { dest = new V53.Device.UserAuth.Parameter.CTypeCounter(); }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }

        public static V53.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V716.Device.UserAuth.Parameter.CSizeCounter source, ref V53.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Follows the same rule as ConvertTypeCounter: it allocates only when dest is null,
            // then copies the size code and count.
            if (dest == null) { dest = new V53.Device.UserAuth.Parameter.CSizeCounter(); }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }
    }
}
