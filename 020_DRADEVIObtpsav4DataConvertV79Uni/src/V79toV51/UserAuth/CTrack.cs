
/*
 * Converts V79 track records into V51 track records, either as a new collection or by writing into
 * an existing one. CreateCollection builds one new item per source item. MoveCollection instead
 * pairs source items by order with destination items flagged Modified and overwrites those in
 * place. Both go through ConvertItem, which rebuilds the setting through ConvertTrackSetting,
 * rebuilds the counter lists through ConvertTypeCounter and ConvertSizeCounter, and maps the edit
 * flag through CCommon. IsMonochrome together with BulkFunctionConvertTrueIsColor decides whether
 * "All" copy and print permissions are lowered to "BlackOnly".
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV51.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using V2 = DRADEVIO.bt.psa.v2;
    using V51 = DRADEVIO.bt.psa.v4.DataObjectV51;
    using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;

	/// <summary>
	/// Converts user-authentication track data (settings, limits, function permissions and
	/// counters) from the V79 model to the V51 model.
	/// </summary>
	public class CTrack
	{
#region Collection

        /// <summary>
        /// Convert from v74 Collection
        /// (new CTrackInfoCollection)
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static V51.Device.UserAuth.CTrackInfoCollection CreateCollection(V79.Device.UserAuth.CTrackInfoCollection sourceList, V2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            V51.Device.UserAuth.CTrackInfoCollection createList = new V51.Device.UserAuth.CTrackInfoCollection();
            foreach (V79.Device.UserAuth.CTrackInfo sourceItem in sourceList)
            {
                // A null source item yields a null entry, since ConvertItem returns null for it,
                // so the result has one entry per source item in the same order.
                createList.Add(CTrack.ConvertItem(sourceItem, null, oAppOption, IsMonochrome));
            }
            return createList;
        }

        /// <summary>
        /// Convert from v74 Collection
        /// (exist CTrackInfoCollection data)
        /// </summary>
        /// <param name="sourceList">Conversion source CTrackInfoCollection</param>
        /// <param name="destList">Conversion to CTrackInfoCollection</param>
        /// <param name="intStartIndex">Start index of destList</param>
        /// <returns>destList index</returns>
        /// <remarks>
        /// When EditFlag of destList is New or Modify, data are taken out from sourceList sequentially and EditFlag is destList.
        /// Returns the number of items by which sourceList conversion has been completed.
        /// </remarks>
        public static int MoveCollection(V79.Device.UserAuth.CTrackInfoCollection sourceList, ref V51.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, V2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            // Holds the positions in destList that will receive converted data. It grows by one
            // slot per hit with Array.Resize, which also creates the array from null on the first
            // hit.
            int[] arrDestModifyIndex = null;
            int intDestModifyCount = 0;
            // Counts the source items written so far and doubles as the next slot in
            // arrDestModifyIndex. It is also the return value.
            int intDestIndex = 0;
            // An intStartIndex past the end, or an empty destList, skips all work and returns 0.
            if (intStartIndex <= destList.Count - 1)
            {
                    // Only Modified destination items are collected; items with any other flag,
                    // including Appended and Deleted, are left untouched. Example: flags
                    // Registered, Modified, Modified, Deleted with intStartIndex 1 give
                    // arrDestModifyIndex {1, 2}.
                    for (int Index = intStartIndex; Index <= destList.Count - 1; Index++)
                    {
                        switch (destList[Index].EditFlag)
                        {
                            case V51.Device.Common.CEnumDefine.EEditFlag.Modified:
                                System.Array.Resize(ref arrDestModifyIndex, intDestModifyCount + 1);
                                arrDestModifyIndex[intDestModifyCount] = Index;
                                intDestModifyCount += 1;
                                break;
                            default:
                            break;
                        }
                    }
                    if (intDestModifyCount > 0)
                    {
                        // Pairs by order, not by key: the n-th source item flagged Appended,
                        // Modified or Registered goes to the n-th collected position. Continuing
                        // the example, source flags Deleted, Appended, Registered, Modified write
                        // the Appended item to destList[1] and the Registered item to destList[2],
                        // and the Modified item finds no slot left.
                        foreach (V79.Device.UserAuth.CTrackInfo infItem in sourceList)
                        {
                            switch (infItem.EditFlag)
                            {
                                case V79.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case V79.Device.Common.CEnumDefine.EEditFlag.Modified:
                                case V79.Device.Common.CEnumDefine.EEditFlag.Registered:
                                    // This break leaves only the switch, so the loop still walks
                                    // the rest of sourceList without writing anything. Surplus
                                    // source items are dropped, and the return value stays at the
                                    // slot count.
                                    if (intDestIndex >= intDestModifyCount) break;
                                    // ConvertItem fills the existing destination item in place, so
                                    // its return value is not needed. It also replaces that item's
                                    // EditFlag with the source's mapped flag, so a Modified
                                    // destination can end up Appended or Registered.
                                    CTrack.ConvertItem(infItem, destList[arrDestModifyIndex[intDestIndex]], oAppOption, IsMonochrome);
                                    intDestIndex += 1;
                                    break;
                                default:
                                break;
                            }
                        }
                    }
            }
            // Number of source items written, at most the number of Modified destination items: 2
            // in the example above, and 0 when nothing qualified.
            return intDestIndex;
        }
#endregion

#region Convert item

        /// <summary>
        /// Convert item
        /// </summary>
        /// <param name="source">Conversion source item</param>
        /// <param name="dest">Conversion to item</param>
        /// <returns>Conversion to item</returns>
        /// <remarks></remarks>
        public static V51.Device.UserAuth.CTrackInfo ConvertItem(V79.Device.UserAuth.CTrackInfo source, V51.Device.UserAuth.CTrackInfo dest, V2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            // A null source gives null without touching dest, so a caller that passes an existing
            // dest gets null back while dest keeps its old data.
            if (source == null)
            {
                return null;
            }

            // With no dest, a fresh item is created; otherwise dest is updated in place and is
            // also the value returned.
            if (dest == null)
            {
                dest = new V51.Device.UserAuth.CTrackInfo();
            }

                // Passing a null ref makes ConvertTrackSetting build a new setting object, so
                // dest.TrackSetting is replaced rather than updated, even when dest already had
                // one.
                DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                dest.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, ref refNull1, oAppOption, IsMonochrome);
                // When the source has no counter, dest.TrackCounter is left as it was, so an
                // existing dest keeps its old counter.
                if (source.TrackCounter != null)
                {
                    // A new counter object and new lists are built each time, so counters from an
                    // earlier conversion into dest are discarded rather than merged. The source's
                    // five lists must be non-null.
                    dest.TrackCounter = new V51.Device.UserAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                        int Index = 0;
                        dest.TrackCounter.TotalCounterList = new V51.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each entry is converted into a new V51 object through a null ref local,
                        // keeping order and count. An empty source list gives an empty destination
                        // list.
                        for (Index = 0; Index <= source.TrackCounter.TotalCounterList.Count - 1; Index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList[Index], ref refNull2));
                        }
                        dest.TrackCounter.CopyCounterList = new V51.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (Index = 0; Index <= source.TrackCounter.CopyCounterList.Count - 1; Index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList[Index], ref refNull3));
                        }
                        dest.TrackCounter.PrintCounterList = new V51.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (Index = 0; Index <= source.TrackCounter.PrintCounterList.Count - 1; Index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList[Index], ref refNull4));
                        }
                        dest.TrackCounter.ScanFaxCounterList = new V51.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (Index = 0; Index <= source.TrackCounter.ScanFaxCounterList.Count - 1; Index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[Index], ref refNull5));
                        }
                        dest.TrackCounter.TotalSizeCounterList = new V51.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (Index = 0; Index <= source.TrackCounter.TotalSizeCounterList.Count - 1; Index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[Index], ref refNull6));
                        }
                }
                // The edit flag is mapped through the common helper because the V79 and V51 flag
                // enums have different members, for example NEW versus EDIT_NEW.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                // Copied as is, whether or not a counter was converted.
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }
#endregion

#region TrackSetting
        /// <summary>
        /// Convert TrackSetting
        /// </summary>
        /// <param name="source">Conversion source item</param>
        /// <param name="dest">Conversion to item</param>
        /// <returns>Conversion to item</returns>
        /// <remarks></remarks>
        public static V51.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(V79.Device.UserAuth.Parameter.CTrackSetting source, ref V51.Device.UserAuth.Parameter.CTrackSetting dest, V2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            // source must be non-null, as its members are read without a check. When dest is null,
            // a new setting is created, and because dest is passed by ref, the caller's variable
            // is set to it as well.
            if (dest == null)
            {
                dest = new V51.Device.UserAuth.Parameter.CTrackSetting();
            }

                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
                // --- TotalCounter
                dest.AccountStop = source.AccountStop;
                    // The nested limit objects are written into, never created here, so they must
                    // already exist on dest. Each flag and limit is copied unchanged.
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;
                dest.ColorSend.IsSend = source.ColorSend.IsSend;
                // --- BoxNumber
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
                // --- Function
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;

                    // Lowering applies only when IsMonochrome is true and
                    // BulkFunctionConvertTrueIsColor is false. Example: EnableCopy2 "All" gives
                    // "BlackOnly", while "Off" or "BlackOnly" pass through. The test is an exact,
                    // case-sensitive match on "All".
                    if (IsMonochrome && !oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        //Monochromeの場合はAllのみBlackOnlyに修正。後はそのまま出力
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
                        // In this branch all three strings are kept exactly as the source has
                        // them, "All" included. Unlike
                        // CCommon.ConvertFunctionLimitV79toV51forPrint, no value is rewritten
                        // here.
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }

                // These three lines run last, so they overwrite the IsPrint and IsSend values
                // copied from the source above, and the copied values never reach the result.
                dest.ColorPrint.IsPrint = true; //v70でoutするISPrintは常にtrue
                dest.BwPrint.IsPrint = true; //primoで対象になる値はIsPrintに関わらず常にoutする
                dest.ColorSend.IsSend = true; //v70・primoで対象になる値はIsSendに関わらず常にoutする
            return dest;
        }

#endregion

#region TypeCounter
        /// <summary>
        /// Convert TypeCounter
        /// </summary>
        /// <param name="source">Conversion source item</param>
        /// <param name="dest">Conversion to item</param>
        /// <returns>Conversion to item</returns>
        /// <remarks></remarks>
        public static V51.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V79.Device.UserAuth.Parameter.CTypeCounter source, ref V51.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // As in the other converters, a null dest is created and handed back through the ref.
            // The source must be non-null, and CounterType and Count pass through unchanged.
            if (dest == null)
            {
                dest = new V51.Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }
#endregion

#region SizeCounter
        /// <summary>
        /// Convert SizeCounter
        /// </summary>
        /// <param name="source">Conversion source item</param>
        /// <param name="dest">Conversion to item</param>
        /// <returns>Conversion to item</returns>
        /// <remarks></remarks>
        public static V51.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V79.Device.UserAuth.Parameter.CSizeCounter source, ref V51.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            // Same pattern for size counters: SizeCode and Count are copied unchanged into a new
            // or existing dest, and the ref returns a created object to the caller.
            if (dest == null)
            {
                dest = new V51.Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }
#endregion

    }
}
