

/*
 * Converts user-authentication track records from the V79 data objects into their V63
 * counterparts. CreateCollection builds a new V63 collection with one converted item per source
 * item. MoveCollection instead writes source items into existing destination items, picking target
 * positions by the destination edit flag and source items by the source edit flag. Both go through
 * ConvertItem, which rebuilds the track setting with ConvertTrackSetting and the counter lists
 * with ConvertTypeCounter and ConvertSizeCounter, then maps the edit flag with
 * CCommon.GetEditFlag. A monochrome device flag together with the application option decides
 * whether an "All" copy or print limit becomes "BlackOnly".
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV63.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

    /// <summary>
    /// The Convert helpers take dest by ref and create it only when it is null; every caller in
    /// this class passes a fresh null local, so each call yields a new object and the ref write
    /// reaches only that local.
    /// </summary>
    public class CTrack
    {

        /// <summary>
        ///  Create the collection
        /// </summary>
        /// <param name="sourceList">Collection dataObject which store the basic information need to be converted</param>
        /// <returns>Collection dataObject contain the converted information</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfoCollection sourceList, CAppOption oAppOption, bool IsMonochrome)
        {
            DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfoCollection objCollection = default(DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfoCollection);

            objCollection = new DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfoCollection();
            // sourceList must not be null, since foreach on a null collection throws
            // NullReferenceException; an empty source yields an empty collection.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo objTrackInfo in sourceList)
            {
                // ConvertItem gets a null dest, so every element is a new V63 object; a null
                // source element is added as null because ConvertItem returns null for it.
                objCollection.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo)objTrackInfo, null, oAppOption, IsMonochrome));
            }
            return objCollection;
        }

        /// <summary>
        /// Append items from source dataobject to destity dataobject
        /// </summary>
        /// <param name="sourceList">The source dataobject</param>
        /// <param name="destList">The destinity dataobject</param>
        /// <param name="intStartIndex">The index from start convert</param>
        /// <returns>Number of items converted</returns>
        /// <remarks></remarks>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, CAppOption oAppOption, bool IsMonochrome)
        {

            // intIndex counts the source items written and is the return value; count is the
            // number of destination positions collected into intDestIndex.
            int intIndex = 0;
            int count = 0;
            // Starts as null; Array.Resize on a null array creates it, and each match grows it by
            // one element, so its length always equals count.
            int[] intDestIndex = null;

            // Nothing is written and 0 is returned when intStartIndex is past the last index.
            if (intStartIndex <= destList.Count - 1)
            {
                // Scans from intStartIndex to the end and keeps only destination items whose V63
                // flag is Modified or Appended. Example: destination flags [Registered, Modified,
                // Deleted, Appended] with intStartIndex 1 collect positions 1 and 3, so count is
                // 2.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        // Destination items with any other flag, such as Registered or Deleted,
                        // are never overwritten.
                        case DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended:
                            System.Array.Resize(ref intDestIndex, count + 1);
                            intDestIndex[count] = i;
                            count = count + 1;
                        break;
                    }
                }

                // With no usable targets the source list is not read and 0 is returned.
                if (count > 0)
                {
                    // Source items flagged None, Update or Add are matched one-to-one, in order, to
                    // the collected positions, and each overwrites its destination item in place.
                    // Source items with any other flag are skipped and use no position. Once every
                    // collected slot is used, the remaining source entries are not written.
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo objTrackInfo in sourceList)
                    {
                        switch (objTrackInfo.EditFlag)
                        {
                            // Source items flagged Registered, Modified or Appended are written,
                            // in source order. Continuing the example, source flags [Appended,
                            // Deleted, Registered, Modified] put the Appended item into position
                            // 1, skip the Deleted one, put the Registered one into position 3, and
                            // skip the Modified one because both slots are used, returning 2.
                            case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                                // This break leaves only the switch, not the foreach, so the loop
                                // keeps running but writes nothing more.
                                if (intIndex >= count) break;
                                // ConvertItem fills the existing destination object in place; its
                                // return value is that same object and is discarded, and destList
                                // itself is never reassigned even though it is passed by ref.
                                ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo)objTrackInfo, destList[intDestIndex[intIndex]], oAppOption, IsMonochrome);
                                intIndex = intIndex + 1;
                            break;
                        }
                    }
                }
            }

            // The result is the number of destination items overwritten, at most count, not the
            // number of source items seen.
            return intIndex;
        }

        /// <summary>
        /// Copy information from source dataObject to the destinity dataObject
        /// </summary>
        /// <param name="source">Dataobject contain source information</param>
        /// <param name="dest">Dataobject contain destinity information</param>
        /// <returns>Dataobject contain destinity information with result copied from source data</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfo dest, CAppOption oAppOption, bool IsMonochrome)
        {

            // A null source gives null without touching dest, so a caller that passes an existing
            // dest keeps it unchanged.
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                // Otherwise the given object is filled in place, which is how MoveCollection
                // updates destination items.
                dest = new DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfo();
            }

                // Passing a fresh null makes ConvertTrackSetting build a new setting, so
                // dest.TrackSetting is replaced rather than updated even when dest already had
                // one.
                DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, oAppOption, IsMonochrome);

                // When the source has no counter, dest.TrackCounter is left as it was: whatever a
                // new item starts with, or the previous counter of a reused item.
                if (source.TrackCounter != null)
                {
                    // A new counter is always created here, so the earlier counter lists of a
                    // reused dest are dropped; each of the five source lists must be non-null,
                    // since their Count is read.
                    dest.TrackCounter = new DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                        int i = 0;

                        //Get the total counter list
                        dest.TrackCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each list is rebuilt element by element in source order, reusing i and
                        // restarting it at 0; an empty source list gives an empty destination
                        // list.
                        for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            // A fresh null ref per element makes ConvertTypeCounter return a new
                            // V63 counter each time.
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                        }

                        //Get the copy counter list
                        dest.TrackCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                        }

                        //Get the print counter list
                        dest.TrackCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                        }

                        //Get the scan fax counter list
                        dest.TrackCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                        }

                        //Get the total page counter list
                        dest.TrackCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CSizeCounterCollection();
                        // Size counters go through ConvertSizeCounter, which carries over SizeCode
                        // and Count.
                        for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                        }
                }

                // V79 flags outside the seven mapped names come back from GetEditFlag as the
                // default value of the V63 enum.
                dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV63.Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


            // Returns the object it filled, whether newly created or supplied by the caller.
            return dest;
        }

        /// <summary>
        /// Convert the data information contain in source track setting to destity track setting object
        /// </summary>
        /// <param name="source">Source contain basic information</param>
        /// <param name="dest">Destity object contain converted information</param>
        /// <returns>CTrackSetting contain converted information</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTrackSetting dest, CAppOption oAppOption, bool IsMonochrome)
        {
            // source must be non-null, since its members are read without a check; ConvertItem
            // passes source.TrackSetting directly.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTrackSetting();
            }

                // Identity, name, info and password fields are copied as they are, with no
                // conversion.
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;

                //'Convert AccountStop
                dest.AccountStop = source.AccountStop;

                //'COnvert another property
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                    // The nested limit objects on dest are written into, not created, so the
                    // destination setting must already provide them.
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                // For colour send only IsSend is carried over.
                dest.ColorSend.IsSend = source.ColorSend.IsSend;

                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

                    // The on/off function permissions are copied straight across; only the three
                    // string limits below can change value.
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;

                    // The "All" to "BlackOnly" rewrite happens only for a monochrome device when
                    // BulkFunctionConvertTrueIsColor is false. Example: EnableCopy2 "All" on a
                    // monochrome device with the option false becomes "BlackOnly", and with the
                    // option true stays "All"; "Off" or any other value is copied unchanged in
                    // both cases.
                    if (IsMonochrome && !oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        // The comparison is exact and case-sensitive, so a value such as "all" is
                        // not rewritten.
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
                        // Non-monochrome devices, or any device when the option is true, keep the
                        // V79 strings unchanged.
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }

                    // Scan and fax-send limits are copied without the monochrome rule.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

            return dest;
        }

        /// <summary>
        ///  Convert the information contain on source TypeCounter dataObject into destity TypeCounter dataobject
        /// </summary>
        /// <param name="source">Source object which contain basic information</param>
        /// <param name="dest">Destity object which contain converted information</param>
        /// <returns>CTypeCounter dataObject which already converted</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // dest is created only when null, which is every call from this class, so a new
            // counter is returned each time; source must be non-null.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        ///  Convert the infomation contain in Source Size coutner dataObject into Destity Size counter dataObject
        /// </summary>
        /// <param name="source">Source dataObject contain the basic information</param>
        /// <param name="dest">Destity dataObject contain converted information</param>
        /// <returns>CSizeCounter dataObject which already converted</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // As with type counters, a null dest gets a new object, and source must be non-null.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }
    }
}
