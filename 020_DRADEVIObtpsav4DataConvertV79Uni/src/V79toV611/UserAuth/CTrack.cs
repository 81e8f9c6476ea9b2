/*
 * Converts V79 track records into the V6.1.1 model, either as a new collection or by overwriting
 * selected items of an existing one. CreateCollection and MoveCollection both hand each item to
 * ConvertItem. ConvertItem builds the track setting through ConvertTrackSetting, rebuilds the
 * counter lists through ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag with the
 * shared CCommon.GetEditFlag. The application option and IsMonochrome are passed down unchanged
 * and used only in ConvertTrackSetting, where together they decide whether an All copy, print or
 * print-send limit becomes BlackOnly. All members are static and keep no state.
 */
#region Imports


#endregion


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV611.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth;
    using static DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

    public class CTrack
    {

#region Public Method
        //アイテムコレクション
        public static DataObjectV611.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV79.Device.UserAuth.CTrackInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            // Produces one converted entry per source entry, in source order, whatever its edit
            // flag. A null entry yields null from ConvertItem, and that null is then added.
            DataObjectV611.Device.UserAuth.CTrackInfoCollection result = new DataObjectV611.Device.UserAuth.CTrackInfoCollection();
            foreach (DataObjectV79.Device.UserAuth.CTrackInfo item in sourceList)
            {
                result.Add(ConvertItem(item, null, oAppOption, IsMonochrome));
            }
            return result;

        }

        /// <summary>
        /// Overwrites existing destList objects from intStartIndex onward instead of adding
        /// entries. Slots are the items flagged Modified or Deleted, collected in ascending index
        /// order. Registered or Modified source items fill them one each, in source order, and the
        /// number written is returned. Example: flags Registered, Modified, Appended, Deleted with
        /// intStartIndex 0 give slots 1 and 3. Source flags Modified, Deleted, Registered,
        /// Registered then write the first item to slot 1 and the third to slot 3, skip the second
        /// and fourth, and return 2.
        /// </summary>
        public static int MoveCollection(DataObjectV79.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV611.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            int[] targetIndex = null;
            int targetCount = 0;
            int count = 0;



                // Nothing is written and 0 is returned when intStartIndex is past the last index.
                if ((intStartIndex <= destList.Count - 1))
                {

                    for (int index = intStartIndex; index <= destList.Count - 1; index++)
                    {

                        switch (destList[index].EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted:

                                // Grows by one element per hit. Array.Resize on the initial null
                                // creates the first element.
                                System.Array.Resize(ref targetIndex, targetCount + 1);
                                targetIndex[targetCount] = index;
                                targetCount += 1;

                            break;
                        }

                    }

                    if (targetCount > 0)
                    {

                        foreach (DataObjectV79.Device.UserAuth.CTrackInfo item in sourceList)
                        {
                            switch (item.EditFlag)
                            {
                                case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:

                                    // This break leaves only the switch, so once every slot is
                                    // used the loop runs over the rest of sourceList without
                                    // writing anything.
                                    if (count >= targetCount) break;
                                    // ConvertItem fills the existing object in place, so the slot
                                    // keeps its position and the return value is not needed.
                                    ConvertItem(item, destList[targetIndex[count]]  , oAppOption, IsMonochrome);
                                    count += 1;
                                break;
                            }

                        }

                    }

                }


            // This is a count of items written, not an index into destList. It is 0 when no slot
            // or no qualifying source item exists.
            return count;

        }


        /// <summary>
        /// Returns null for a null source. Otherwise it fills dest, or a new object when dest is
        /// null, and returns it. TrackSetting is always replaced by a new object. TrackCounter is
        /// replaced only when the source has one, so otherwise a reused dest keeps its previous
        /// counters.
        /// </summary>
        public static DataObjectV611.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV79.Device.UserAuth.CTrackInfo source, DataObjectV611.Device.UserAuth.CTrackInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            DataObjectV611.Device.UserAuth.CTrackInfo result = default(DataObjectV611.Device.UserAuth.CTrackInfo);

            if (source == null)
            {
                result = null;
            }
            else
            {
                if (dest == null) { dest = new DataObjectV611.Device.UserAuth.CTrackInfo(); }
                    DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                    // The null ref argument makes ConvertTrackSetting allocate a new setting.
                    // source.TrackSetting must be non-null, since its fields are read directly.
                    dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, oAppOption, IsMonochrome);

                    if (source.TrackCounter != null)
                    {
                        dest.TrackCounter = new DataObjectV611.Device.UserAuth.Parameter.CTrackCounter();
                            dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                            dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                            int i = 0;

                            // The five counter lists are rebuilt in source order with one new
                            // object per entry, and i is shared across the loops. Each source list
                            // must be non-null, because Count is read without a check.
                            dest.TrackCounter.TotalCounterList = new DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection();
                            for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                                dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                            }

                            dest.TrackCounter.CopyCounterList = new DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection();
                            for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                                dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                            }

                            dest.TrackCounter.PrintCounterList = new DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection();
                            for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                                dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                            }

                            dest.TrackCounter.ScanFaxCounterList = new DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection();
                            for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                                dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                            }

                            dest.TrackCounter.TotalSizeCounterList = new DataObjectV611.Device.UserAuth.Parameter.CSizeCounterCollection();
                            for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                                dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                            }

                    }

                    // The edit flag comes from the source through the shared mapping, replacing
                    // the reused slot's flag. For example, a Deleted slot filled from a Registered
                    // item becomes Registered.
                    dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV611.Common.CCommon.GetEditFlag(source.EditFlag);
                    dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

                result = dest;
            }

            return result;

        }


        /// <summary>
        /// Copies the V79 track setting into dest, creating it through the ref parameter when null,
        /// and returns the same object. Limit groups are written into dest's existing sub-objects,
        /// so TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and FunctionLimit must
        /// exist on both sides. Only the copy, print and print-send limits can change value on the
        /// way.
        /// </summary>
        public static DataObjectV611.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV79.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV611.Device.UserAuth.Parameter.CTrackSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            if (dest == null) { dest = new DataObjectV611.Device.UserAuth.Parameter.CTrackSetting(); }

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

                //内蔵HDDファイル数制限
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    //[V61]'
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
                    //[V61]'

                //機能の制限

                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;

                    //内蔵HDDからのUSBホストへのファイル操作(保存/削除)の許可
                    //内蔵HDDからのUSBへのファイル操作の許可
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;

                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;

                    //認証デバイスからの支給
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;

                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;

                    //[V61]'
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                    //[BATケース:21844]
                    if (IsMonochrome == true && oAppOption.BulkFunctionConvertTrueIsColor == false)
                    {
                        //コピー
                        if (source.FunctionLimit.EnableCopy2 == "All")
                        {
                            // Only the exact value All is narrowed. With IsMonochrome true and
                            // BulkFunctionConvertTrueIsColor false, All becomes BlackOnly, while
                            // Off or BlackOnly pass through unchanged.
                            dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        }

                        //プリント
                        if (source.FunctionLimit.EnablePrint2 == "All")
                        {
                            dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        }

                        //プリントサンド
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
                        // Reached when the device is not monochrome or the option is true. All
                        // three values are then copied unchanged, so All stays All.
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    //[BATケース:21844]

                    //スキャン
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;

                    //ファクス
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
                    //[V61]'


            return dest;
        }


        /// <summary>
        /// Creates dest when null, assigning it through ref, then copies CounterType and Count and
        /// returns that object. source must be non-null.
        /// </summary>
        public static DataObjectV611.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV79.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV611.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null) { dest = new DataObjectV611.Device.UserAuth.Parameter.CTypeCounter(); }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;

        }


        /// <summary>
        /// Follows the same pattern for size counters, copying SizeCode and Count.
        /// </summary>
        public static DataObjectV611.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV79.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV611.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null) { dest = new DataObjectV611.Device.UserAuth.Parameter.CSizeCounter(); }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;

        }

#endregion

    }
}
