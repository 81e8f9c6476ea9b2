
/*
 * Converts V79 track records, each made of a setting block, an optional counter block, an edit
 * flag and a clear request, into V66s records. CreateCollection builds a new V66s list, while
 * MoveCollection overwrites chosen entries of an existing list in place. Both pass every item
 * through ConvertItem. ConvertItem builds the setting with ConvertTrackSetting, rebuilds the
 * counter lists with ConvertTypeCounter and ConvertSizeCounter, and maps the flag with
 * CCommon.GetEditFlag. The monochrome flag and the app option are passed down unchanged and only
 * matter inside ConvertTrackSetting. No state is shared between calls.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV66s.UserAuth
{
    using DataObjectV79Device = DRADEVIO.bt.psa.v4.DataObjectV79.Device;
    using DataObjectV66sDevice = DRADEVIO.bt.psa.v4.DataObjectV66s.Device;
    using PluginAppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

    public class CTrack
    {
        public static DataObjectV66sDevice.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV79Device.UserAuth.CTrackInfoCollection sourceList, PluginAppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // Each source item is converted with no destination, so every element of the result is
            // a new object, in source order. A null source item becomes a null entry, because
            // ConvertItem returns null for it. An empty source gives an empty list.
            DataObjectV66sDevice.UserAuth.CTrackInfoCollection oDataList = new DataObjectV66sDevice.UserAuth.CTrackInfoCollection();

            foreach (DataObjectV79Device.UserAuth.CTrackInfo oData in sourceList)
            {
                oDataList.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo)oData, null, oAppOption, IsMonochrome));
            }

            return oDataList;
        }


        public static int MoveCollection(DataObjectV79Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV66sDevice.UserAuth.CTrackInfoCollection destList, int intStartIndex, PluginAppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // Source and destination items are paired by their position among the eligible items.
            // The first loop records, in order, the destination indexes from intStartIndex onward
            // whose V66s flag is Modified or Registered. The second loop writes each Registered or
            // Modified source item into the next recorded slot. Example: destination flags
            // [Appended, Modified, Registered, Deleted] with intStartIndex 0 give slots [1, 2].
            // Source flags [Modified, Deleted, Registered, Modified] then write source 0 into
            // destination 1 and source 2 into destination 2, skip the last source item, and return
            // 2.
            int i = 0;
            int intDestIndex = default(int);
            int[] aintSearchIndex = null;
            int intSearchIndexCnt = 0;

            // Nothing is written and 0 is returned when intStartIndex is past the last index.
            if (intStartIndex <= destList.Count - 1)
            {
                // for search target's index
                for (intDestIndex = intStartIndex; intDestIndex <= destList.Count - 1; intDestIndex++)
                {
                    switch (destList[intDestIndex].EditFlag)
                    {
                        case DataObjectV66sDevice.Common.CEnumDefine.EEditFlag.Modified:
                        case DataObjectV66sDevice.Common.CEnumDefine.EEditFlag.Registered:

                            // The index array grows by one per match. Array.Resize creates it on
                            // the first match while it is still null, so it always holds exactly
                            // intSearchIndexCnt entries.
                            System.Array.Resize(ref aintSearchIndex, intSearchIndexCnt + 1);
                            aintSearchIndex[intSearchIndexCnt] = intDestIndex;
                            intSearchIndexCnt += 1;
                        break;
                    }
                }

                // copy instance
                if (intSearchIndexCnt > 0)
                {
                    // Source items are taken in list order. Items with any other flag are passed
                    // over without using up a slot.
                    foreach (DataObjectV79Device.UserAuth.CTrackInfo oData in sourceList)
                    {
                        switch (oData.EditFlag)
                        {
                            case DataObjectV79Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV79Device.Common.CEnumDefine.EEditFlag.Modified:

                                // This break leaves only the switch, not the foreach. Once every
                                // slot is filled, the rest of the source list is still walked but
                                // nothing more is written, so the result never exceeds the number
                                // of slots.
                                if (i >= intSearchIndexCnt) break;
                                // The existing destination object is overwritten in place, so the
                                // caller's list sees the change even though destList itself is
                                // never reassigned.
                                ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo)oData, destList[aintSearchIndex[i]], oAppOption, IsMonochrome);
                                i += 1;
                            break;
                        }
                    }
                }
            }

            return i;
        }


        // copy instance
        public static DataObjectV66sDevice.UserAuth.CTrackInfo ConvertItem(DataObjectV79Device.UserAuth.CTrackInfo source, DataObjectV66sDevice.UserAuth.CTrackInfo dest, PluginAppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            DataObjectV66sDevice.UserAuth.CTrackInfo oDestInstance = default(DataObjectV66sDevice.UserAuth.CTrackInfo);
            DataObjectV66sDevice.UserAuth.Parameter.CTrackSetting TrackSetting = default(DataObjectV66sDevice.UserAuth.Parameter.CTrackSetting);
            // A null source returns null and leaves dest untouched. A null dest produces a new
            // item. Otherwise the given dest is overwritten and returned, which is how
            // MoveCollection updates list entries in place.
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new DataObjectV66sDevice.UserAuth.CTrackInfo();
            }

            oDestInstance = dest;


                // Clearing the local makes ConvertTrackSetting create a new setting object, so a
                // reused dest gets a fresh TrackSetting rather than having its old one written
                // into. source.TrackSetting must not be null, because its fields are read
                // directly.
                TrackSetting = null;
                TrackSetting = ConvertTrackSetting(source.TrackSetting, ref TrackSetting, oAppOption, IsMonochrome);
                oDestInstance.TrackSetting = TrackSetting;

                // With no source counter block, dest.TrackCounter keeps its old value: null for a
                // new item, the previous counters for a reused one. Otherwise the block and all
                // five lists are rebuilt from scratch, so old entries never mix with converted
                // ones.
                if (source.TrackCounter != null)
                {
                    oDestInstance.TrackCounter = new DataObjectV66sDevice.UserAuth.Parameter.CTrackCounter();

                        oDestInstance.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        oDestInstance.TrackCounter.TrackType = source.TrackCounter.TrackType;

                        int i = 0;

                        oDestInstance.TrackCounter.TotalCounterList = new DataObjectV66sDevice.UserAuth.Parameter.CTypeCounterCollection();
                        // A fresh null local is passed by ref on each pass, so each element gets
                        // its own new counter object. A source list with zero entries gives an
                        // empty, non-null target list.
                        for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter refNull1 = null;
                            oDestInstance.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull1));
                        }

                        oDestInstance.TrackCounter.CopyCounterList = new DataObjectV66sDevice.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            oDestInstance.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull2));
                        }

                        oDestInstance.TrackCounter.PrintCounterList = new DataObjectV66sDevice.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            oDestInstance.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull3));
                        }

                        oDestInstance.TrackCounter.ScanFaxCounterList = new DataObjectV66sDevice.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            oDestInstance.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull4));
                        }

                        // The size list uses the size-code converter, while the four lists above
                        // use the type-counter converter.
                        oDestInstance.TrackCounter.TotalSizeCounterList = new DataObjectV66sDevice.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                        {
							DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter refNull5 = null;
							oDestInstance.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull5));
                        }

                }

                // The flag and the clear request are written whether or not counters were present.
                oDestInstance.EditFlag = UnityToUnity.V79toV66s.Common.CCommon.GetEditFlag(source.EditFlag);
                oDestInstance.IsExecuteCounterClear = source.IsExecuteCounterClear;


            return oDestInstance;
        }


        public static DataObjectV66sDevice.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV79Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV66sDevice.UserAuth.Parameter.CTrackSetting dest, PluginAppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // A null dest is replaced by a new setting, which is handed back both through the ref
            // and as the return value. The nested groups such as TotalPrint, BwPrint and
            // FunctionLimit are only written into, never created, so dest must already hold those
            // objects.
            if ((dest == null))
            {
                dest = new DataObjectV66sDevice.UserAuth.Parameter.CTrackSetting();
            }


                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;

                dest.AccountStop = source.AccountStop;

                // Total Print
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                // Black & White Print
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                // Full Color Print
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                dest.ColorSend.IsSend = source.ColorSend.IsSend;

                // Box Number
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


                // Function
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;

                    // The colour downgrade applies only when the target is monochrome and the
                    // option does not ask for colour. In that case an exact "All" for copy, print
                    // and print-send becomes "BlackOnly", and any other value is copied. Example:
                    // with IsMonochrome true and the option false, EnableCopy2 "All" gives
                    // "BlackOnly"; with the option true, the same input stays "All".
                    if ((IsMonochrome && !oAppOption.BulkFunctionConvertTrueIsColor))
                    {
                        if ((source.FunctionLimit.EnableCopy2 == "All"))
                        {
                            dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        }
                        if ((source.FunctionLimit.EnablePrint2 == "All"))
                        {
                            dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        }
                        if ((source.FunctionLimit.EnablePrintSend2 == "All"))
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
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }

                    // Scan and fax-send are copied unchanged whatever the monochrome flag and
                    // option are.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

            return dest;
        }

        public static DataObjectV66sDevice.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV79Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV66sDevice.UserAuth.Parameter.CTypeCounter dest)
        {
            // A null dest is created here and assigned back through the ref, so the caller's
            // variable and the return value are the same object. Only the counter type and the
            // count are carried over.
            if ((dest == null))
            {
                dest = new DataObjectV66sDevice.UserAuth.Parameter.CTypeCounter();
            }

				dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }

        public static DataObjectV66sDevice.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV79Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV66sDevice.UserAuth.Parameter.CSizeCounter dest)
        {
            // This works the same way as the type-counter conversion, but copies the size code and
            // the count.
            if ((dest == null))
            {
                dest = new DataObjectV66sDevice.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }

        public void New()
        {
        }
    }
}
