
/*
 * Converts tracking records, each a setting block plus optional counter lists, from V711 objects
 * into V61 objects. CreateCollection builds a new V61 collection with a fresh object per source
 * item. MoveCollection instead reuses slots in an existing V61 collection by overwriting items
 * flagged Modified or Deleted. Both go through ConvertItem, which calls ConvertTrackSetting,
 * ConvertTypeCounter and ConvertSizeCounter and maps the edit flag with CCommon.GetEditFlag, while
 * the IsMonochrome flag and the app option together decide whether All permissions are lowered to
 * BlackOnly.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV61.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV61.Common;
    using V61UserAuth = DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth;
    using V61Parameter = DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;

    public class CTrack
    {


        /// <summary>
        /// Passes a null destination so every source item becomes a new V61 object, added in source
        /// order; a null source item adds a null entry, because ConvertItem returns null for it.
        /// </summary>
        public static V61UserAuth.CTrackInfoCollection CreateCollection(CTrackInfoCollection sourceList, CAppOption oAppOption, bool IsMonochrome)
        {
            V61UserAuth.CTrackInfoCollection destList = new V61UserAuth.CTrackInfoCollection();
            foreach (CTrackInfo sourceTracInfo in sourceList)
            {
                destList.Add(ConvertItem(sourceTracInfo, null, oAppOption, IsMonochrome));
            }
            return destList;
        }

        /// <summary>
        /// Overwrites reusable slots in destList in place and returns how many were filled.
        /// Example: destination flags Registered, Deleted, Modified, Appended with intStartIndex 1
        /// give slots 1 and 2. Sources Appended a, Deleted b, Registered c, Appended d then put a
        /// into slot 1 and c into slot 2, d finds no slot, and the result is 2. The collection
        /// reference itself is never replaced.
        /// </summary>
        public static int MoveCollection(CTrackInfoCollection sourceList, ref V61UserAuth.CTrackInfoCollection destList, int intStartIndex, CAppOption oAppOption, bool IsMonochrome)
        {

            int intIndex = default(int);
            int intRemoveMaxIndex = default(int);
            // Grows by one element per matching slot; intRemoveMaxIndex always holds its length,
            // and it stays null when nothing matches.
            int[] intRemoveIndex = null;

            intRemoveMaxIndex = 0;
            // Counts the sources converted so far and doubles as the index of the next free slot.
            int intCurrentCount = 0;
                // Runs only when intStartIndex is not past the last index. Otherwise nothing
                // changes and 0 is returned.
                if (intStartIndex <= (destList.Count - 1))
                {
                    for (intIndex = intStartIndex; intIndex <= (destList.Count - 1); intIndex++)
                    {
                        // Only Modified and Deleted items are reusable; items with any other flag
                        // keep their place and content.
                        switch (destList[intIndex].EditFlag)
                        {
                            case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified:
                                System.Array.Resize(ref intRemoveIndex, intRemoveMaxIndex + 1);
                                intRemoveIndex[intRemoveMaxIndex] = intIndex;
                                intRemoveMaxIndex += 1;
                                break;
                            case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                System.Array.Resize(ref intRemoveIndex, intRemoveMaxIndex + 1);
                                intRemoveIndex[intRemoveMaxIndex] = intIndex;
                                intRemoveMaxIndex += 1;
                            break;
                        }
                    }

                    // With no reusable slot the sources are not read at all and 0 is returned.
                    if (intRemoveMaxIndex > 0)
                    {
                        foreach (CTrackInfo sourceTracInfo in sourceList)
                        {
                            switch (sourceTracInfo.EditFlag)
                            {
                                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                                    // This break only leaves the switch, so once every slot is
                                    // used the loop still walks the rest of the sources without
                                    // converting them.
                                    if (intCurrentCount >= intRemoveMaxIndex) break;
                                    // ConvertItem writes into the existing object, so the slot
                                    // also takes the source's mapped edit flag.
                                    ConvertItem(sourceTracInfo, destList[intRemoveIndex[intCurrentCount]], oAppOption, IsMonochrome);
                                    intCurrentCount += 1;
                                break;
                            }
                        }
                    }
                }
            return intCurrentCount;
        }

        /// <summary>
        /// Returns null for a null source; otherwise fills dest, or a new object when dest is null,
        /// and returns that same object.
        /// </summary>
        public static V61UserAuth.CTrackInfo ConvertItem(CTrackInfo source, V61UserAuth.CTrackInfo dest, CAppOption oAppOption, bool IsMonochrome)
        {
            int intIndex = default(int);
            V61UserAuth.CTrackInfo trackData = default(V61UserAuth.CTrackInfo);
            V61Parameter.CTrackCounter trackCounter = default(V61Parameter.CTrackCounter);

            if (source == null)
            {
                return null;
            }

            if (dest == null) { dest = new V61UserAuth.CTrackInfo(); }

            trackData = dest;

                DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                // A null ref is passed, so a new setting object is always built and replaces any
                // setting already on a reused dest.
                trackData.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, oAppOption, IsMonochrome);

                // When the source has no counter block, a reused dest keeps its old TrackCounter
                // untouched; when it has one, the counter and all five lists are rebuilt from
                // scratch.
                if (source.TrackCounter != null)
                {
                    trackData.TrackCounter = new V61Parameter.CTrackCounter();

                    trackCounter = trackData.TrackCounter;
                    trackCounter.TrackID = source.TrackCounter.TrackID;
                    trackCounter.TrackType = source.TrackCounter.TrackType;

                    intIndex = 0;
                    trackCounter.TotalCounterList = new V61Parameter.CTypeCounterCollection();
                    // Each list is copied index by index in source order; an empty source list
                    // gives an empty new list, and the null ref makes every entry a new object.
                    for (intIndex = 0; intIndex <= source.TrackCounter.TotalCounterList.Count - 1; intIndex++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        trackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[intIndex], ref refNull2));
                    }
                    trackCounter.CopyCounterList = new V61Parameter.CTypeCounterCollection();
                    for (intIndex = 0; intIndex <= source.TrackCounter.CopyCounterList.Count - 1; intIndex++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        trackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[intIndex], ref refNull3));
                    }
                    trackCounter.PrintCounterList = new V61Parameter.CTypeCounterCollection();
                    for (intIndex = 0; intIndex <= source.TrackCounter.PrintCounterList.Count - 1; intIndex++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        trackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[intIndex], ref refNull4));
                    }
                    trackCounter.ScanFaxCounterList = new V61Parameter.CTypeCounterCollection();
                    for (intIndex = 0; intIndex <= source.TrackCounter.ScanFaxCounterList.Count - 1; intIndex++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        trackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intIndex], ref refNull5));
                    }

                    // Size counters go through ConvertSizeCounter, the other four lists through
                    // ConvertTypeCounter.
                    trackCounter.TotalSizeCounterList = new V61Parameter.CSizeCounterCollection();
                    for (intIndex = 0; intIndex <= source.TrackCounter.TotalSizeCounterList.Count - 1; intIndex++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        trackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intIndex], ref refNull6));
                    }

                    // Clearing this local only drops the alias; the counter stays attached to
                    // trackData.
                    trackCounter = null;
                }

                // EditFlag
                trackData.EditFlag = CCommon.GetEditFlag(source.EditFlag);

                trackData.IsExecuteCounterClear = source.IsExecuteCounterClear;

                trackData = null;

                return dest;
        }

        /// <summary>
        /// Copies a V711 setting into dest, creating it first when dest is null; because dest is
        /// passed by ref, the caller's variable then holds the new object, which is also returned.
        /// </summary>
        public static V61Parameter.CTrackSetting ConvertTrackSetting(CTrackSetting source, ref V61Parameter.CTrackSetting dest, CAppOption oAppOption, bool IsMonochrome)
        {
            V61Parameter.CTrackSetting trackSetting = default(V61Parameter.CTrackSetting);
            V61Parameter.CTotalPrint totalPrint = default(V61Parameter.CTotalPrint);
            V61Parameter.CBwPrint bwPrint = default(V61Parameter.CBwPrint);
            V61Parameter.CColorPrint colorPrint = default(V61Parameter.CColorPrint);
            V61Parameter.CTrackColorSend trackColorSend = default(V61Parameter.CTrackColorSend);
            V61Parameter.CTrackBoxLimit boxNumberLimit = default(V61Parameter.CTrackBoxLimit);
            V61Parameter.CFunctionLimit functionLimit = default(V61Parameter.CFunctionLimit);

            if (dest == null) { dest = new V61Parameter.CTrackSetting(); }

            trackSetting = dest;


                // Identity, name, password and stop fields are copied one for one, overwriting
                // whatever a reused object already held.
                trackSetting.TrackID = source.TrackID;
                trackSetting.TrackType = source.TrackType;
                trackSetting.TrackName = source.TrackName;
                trackSetting.TrackInfo = source.TrackInfo;
                trackSetting.EnableTrackPassword = source.EnableTrackPassword;
                trackSetting.TrackPassword = source.TrackPassword;
                trackSetting.AccountStop = source.AccountStop;

                // The nested blocks are not created here: TotalPrint, BwPrint, ColorPrint,
                // ColorSend, BoxNumberLimit and FunctionLimit must already be non-null on the
                // target, and their counterparts on the source, or these assignments throw.
                totalPrint = trackSetting.TotalPrint;
                totalPrint.Limit = source.TotalPrint.Limit;
                totalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                totalPrint = null;

                bwPrint = trackSetting.BwPrint;
                bwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                bwPrint.IsPrint = source.BwPrint.IsPrint;
                bwPrint.Limit = source.BwPrint.Limit;
                bwPrint = null;

                colorPrint = trackSetting.ColorPrint;
                colorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                colorPrint.IsPrint = source.ColorPrint.IsPrint;
                colorPrint.Limit = source.ColorPrint.Limit;
                colorPrint = null;

                trackColorSend = trackSetting.ColorSend;
                trackColorSend.IsSend = source.ColorSend.IsSend;
                trackColorSend = null;

                boxNumberLimit = trackSetting.BoxNumberLimit;
                boxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                boxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                boxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                boxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
                boxNumberLimit = null;

                functionLimit = trackSetting.FunctionLimit;
                functionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                functionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                functionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                functionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                functionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                functionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                functionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                functionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                functionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                //Color to Black
                if (IsMonochrome && oAppOption.BulkFunctionConvertTrueIsColor == false)
                {
                    // 0012349: EnableCopy2 Change value All to BlackOnly
                    if (source.FunctionLimit.EnableCopy2 == "All")
                    {
                        // Only the exact string All is rewritten. With IsMonochrome true and
                        // BulkFunctionConvertTrueIsColor false, All becomes BlackOnly, while Off
                        // or any other value passes through; the same rule applies to print and
                        // print-send below.
                        functionLimit.EnableCopy2 = "BlackOnly";
                    }
                    else
                    {
                        functionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    }
                    // 0012349: EnablePrint2 Change value All to BlackOnly
                    if (source.FunctionLimit.EnablePrint2 == "All")
                    {
                        functionLimit.EnablePrint2 = "BlackOnly";
                    }
                    else
                    {
                        functionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    }
                    // 0012349: EnablePrintSend2 Change value All to BlackOnly
                    if (source.FunctionLimit.EnablePrintSend2 == "All")
                    {
                        functionLimit.EnablePrintSend2 = "BlackOnly";
                    }
                    else
                    {
                        functionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                }
                else
                {
                    // When IsMonochrome is false or the option is set, all three values are copied
                    // unchanged, All included.
                    functionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    functionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    functionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                }
                // Scan and fax-send limits are copied as they are in both branches.
                functionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                functionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
                functionLimit = null;


            trackSetting = null;
            return dest;

        }

        /// <summary>
        /// Copies counter type and count into dest, creating it when the ref holds null, and
        /// returns the same object the ref now points to.
        /// </summary>
        public static V61Parameter.CTypeCounter ConvertTypeCounter(CTypeCounter source, ref V61Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new V61Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Works like ConvertTypeCounter but copies a size code instead of a counter type.
        /// </summary>
        public static V61Parameter.CSizeCounter ConvertSizeCounter(CSizeCounter source, ref V61Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new V61Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }

    }

}
