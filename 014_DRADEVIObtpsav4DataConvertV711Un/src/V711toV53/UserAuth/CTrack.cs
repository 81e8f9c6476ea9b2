/*
 * Converts V711 track records, with their settings and usage counters, into V53 track records.
 * CreateCollection builds a new collection from every source item. MoveCollection overwrites
 * destination entries flagged Deleted, from a start index on, with the non-deleted source items in
 * order. Both go through ConvertItem, which replaces the track setting via ConvertTrackSetting,
 * rebuilds the counter lists with ConvertTypeCounter and ConvertSizeCounter, and maps the edit
 * flag with the V53 CCommon.GetEditFlag. IsMonochrome and the application option only affect how
 * ConvertTrackSetting treats the copy, print and print-send limits.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV53.UserAuth
{
    public class CTrack
    {

        public static DataObjectV53.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV711.Device.UserAuth.CTrackInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // One entry per source item, in source order. A null source item adds a null entry,
            // because ConvertItem returns null for it.
            DataObjectV53.Device.UserAuth.CTrackInfoCollection result = new DataObjectV53.Device.UserAuth.CTrackInfoCollection();

            foreach (DataObjectV711.Device.UserAuth.CTrackInfo item in sourceList)
            {
                result.Add(ConvertItem(item, null, oAppOption, IsMonochrome));
            }
            return result;
        }
        public static int MoveCollection(DataObjectV711.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV53.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            int i = default(int);
            int k = default(int);
            // Holds the destination indices of reusable slots. Array.Resize grows it by one per
            // slot and turns the initial null into a one-element array.
            int[] sameIndexList = null;
            k = 0;

            // Counts the source items written into slots; this is also the return value.
            int j = 0;
            // _destlist refers to the same collection as destList. The ref parameter is never
            // reassigned, so the caller sees changes only through the modified slot objects.
            DataObjectV53.Device.UserAuth.CTrackInfoCollection _destlist = destList;
            // The scan runs only when intStartIndex is not past the last index of the
            // destination list. Otherwise nothing is written and 0 is returned.
            if (intStartIndex <= _destlist.Count - 1)
            {
                //################################################################
                //Get index from dest Collection by the same item with list
                //After remove item from source collection can't matching by index
                //################################################################
                for (i = intStartIndex; i <= _destlist.Count - 1; i++)
                {
                        // Only entries flagged Deleted become slots, unlike the V521 user
                        // converter, which also reuses Modified ones. Example: start 0 over flags
                        // Registered, Deleted, Appended, Deleted gives slots 1 and 3, so k is 2.
                        switch (_destlist[i].EditFlag)
                        {
                            case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                System.Array.Resize(ref sameIndexList, k + 1);
                                sameIndexList[k] = i;
                                k += 1;
                                break;
                            default:
                                //Not used
                            break;
                        }
                }


                if (k > 0)
                {
                    // Continuing the example, source flags Deleted, Modified, Appended, Registered
                    // skip the first item, write Modified into index 1 and Appended into index 3,
                    // and leave Registered unwritten, so 2 is returned.
                    foreach (DataObjectV711.Device.UserAuth.CTrackInfo item in sourceList)
                    {
                        switch (item.EditFlag)
                        {
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                                // break leaves only the switch, so the loop still visits the
                                // remaining items, but none is written once every slot is used.
                                if (j >= k) break;
                                // The return value is ignored because ConvertItem fills the
                                // non-null slot object it is given.
                                ConvertItem(item, _destlist[sameIndexList[j]], oAppOption, IsMonochrome);
                                j += 1;
                                break;
                            default:
                                //Not used
                            break;
                        }
                    }
                }
            }
            // Clears only the local alias; destList is unaffected.
            _destlist = null;
            return j;
        }
        public static DataObjectV53.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV711.Device.UserAuth.CTrackInfo source, DataObjectV53.Device.UserAuth.CTrackInfo dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // A null source yields null. A null dest gets a new object; otherwise the existing
            // entry is updated in place.
            if (source == null) { return null; }
            if (dest == null) { dest = new DataObjectV53.Device.UserAuth.CTrackInfo(); }

                DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                // Passing a fresh null reference makes ConvertTrackSetting build a new setting, so
                // a reused entry's old setting object is replaced rather than updated.
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, oAppOption, IsMonochrome);

                // When the source has no counter, dest.TrackCounter keeps whatever it held.
                // Otherwise a new counter is built and every list is recreated, so no counter
                // objects from a reused entry survive.
                if (source.TrackCounter != null)
                {
                    dest.TrackCounter = new DataObjectV53.Device.UserAuth.Parameter.CTrackCounter();

                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                        int i = 0;
                        //####################################################################################
                        //TotalCounterList
                        //####################################################################################
                        dest.TrackCounter.TotalCounterList = new DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // The source lists are read without null checks. Each entry gets its own
                        // new counter, because a fresh null reference is passed.
                        for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                        }
                        //####################################################################################
                        //CopyCounterList
                        //####################################################################################
                        dest.TrackCounter.CopyCounterList = new DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                        }
                        //####################################################################################
                        //PrintCounterList
                        //####################################################################################
                        dest.TrackCounter.PrintCounterList = new DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                        }
                        //####################################################################################
                        //ScanFaxCounterList
                        //####################################################################################
                        dest.TrackCounter.ScanFaxCounterList = new DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                        }
                        //####################################################################################
                        //TotalSizeCounterList
                        //####################################################################################
                        dest.TrackCounter.TotalSizeCounterList = new DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                        }
                }

                // The V53 GetEditFlag maps 0 to 2 to Deleted and 3 to 6 to Appended, so a source
                // value of 3, for example, leaves the entry flagged Appended.
                dest.EditFlag = DataConvertV711.UnityToUnity.V711toV53.Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }
        public static DataObjectV53.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV711.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV53.Device.UserAuth.Parameter.CTrackSetting dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // dest is a ref parameter, so a newly created setting also reaches the caller's
            // variable. source and its nested objects must be non-null, because they are read
            // without checks.
            if (dest == null) { dest = new DataObjectV53.Device.UserAuth.Parameter.CTrackSetting(); }
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
                dest.AccountStop = source.AccountStop;
                    // The nested limit objects are written field by field into dest's own
                    // instances, which must already exist.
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

                    // The && short-circuits, so oAppOption is read only when IsMonochrome is true.
                    // In this branch, each of the three print-family limits that is exactly "All"
                    // becomes "BlackOnly", and any other value is copied. Example: IsMonochrome
                    // true, option false, EnableCopy2 "All" and EnablePrint2 "Off" give
                    // "BlackOnly" and "Off". With the option true, "All" is kept even for
                    // monochrome.
                    if (IsMonochrome && !oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        //##################----- MODIFY START 2013.03.05 Bug function upgrade -----#####################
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
                        //##################-----  MODIFY END 2013.03.05 Bug function upgrade  -----#####################
                    }
                    else
                    {
                        //##################----- MODIFY START 2013.03.05 Bug function upgrade -----#####################
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                        //##################-----  MODIFY END 2013.03.05 Bug function upgrade  -----#####################
                    }
                    // The scan and fax limits are copied unchanged, whatever IsMonochrome and the
                    // option say.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
            return dest;
        }
        public static DataObjectV53.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV711.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV53.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Copies CounterType and Count into the given counter, or into a new one when dest is
            // null.
            if (dest == null) { dest = new DataObjectV53.Device.UserAuth.Parameter.CTypeCounter(); }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }
        public static DataObjectV53.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV711.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV53.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Same pattern for size counters: SizeCode and Count are copied.
            if (dest == null) { dest = new DataObjectV53.Device.UserAuth.Parameter.CSizeCounter(); }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }
    }
}
