/*
 * Converts V421 track records into V79 ones. CreateCollection builds a new list of newly converted
 * tracks. MoveCollection instead writes registered source tracks into existing V79 entries flagged
 * as appended or edited. Both go through ConvertItem, which builds a new track setting with
 * ConvertTrackSetting, rebuilds the counter lists with ConvertTypeCounter and ConvertSizeCounter,
 * and maps the edit flag with CCommon.GetEditFlag. IsMonochrome is passed down unchanged, and only
 * ConvertTrackSetting reads it, to derive the extended function values.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V421toV79.UserAuth
{
    /// <summary>
    /// Holds only static methods, so no state is shared between calls.
    /// </summary>
    public class CTrack
    {

        /// <summary>
        /// Create Convert source item into destination item
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns name="Destination item"></returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV421.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {
            DataObjectV79.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV79.Device.UserAuth.CTrackInfoCollection();
            // A null destination makes ConvertItem allocate a new object for each item. A null
            // source item gives null, which is handed to Add as it is.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfo sourceItem in sourceList)
            {
                destList.Add(ConvertItem(sourceItem, null, IsMonochrome));
            }
            return destList;
        }

        /// <summary>
        /// Create Convert source item into destination item
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        /// <returns name="Destination item"></returns>
        /// <remarks></remarks>
        public static int MoveCollection(DataObjectV421.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV79.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {
            // idxList records target slot indices and grows by one per match. idxCount is how many
            // slots were found, and idxFlag is how many have been filled, which is the return
            // value.
            int[] idxList = null;
            int idxCount = 0;
            int idxFlag = 0;
                // An empty destList, or a start index past its end, returns 0 without touching
                // anything.
                if (intStartIndex <= destList.Count - 1)
                {
                    for (int index = intStartIndex; index <= destList.Count - 1; index++)
                    {
                        // Here the targets are entries flagged Appended or Edited, rather than
                        // Modified as in the user conversion. For example, flags Registered,
                        // Edited, Appended starting at index 0 give slots 1 and 2.
                        switch (destList[index].EditFlag)
                        {
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Edited:
                                System.Array.Resize(ref idxList, idxCount + 1);
                                idxList[idxCount] = index;
                                idxCount += 1;
                            break;
                        }
                    }
                    if (idxCount > 0)
                    {
                        foreach (DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfo sourceItem in sourceList)
                        {
                            // Stops once every slot is filled, so the remaining source tracks are
                            // ignored.
                            if (idxFlag >= idxCount)
                            {
                                break;
                            }
                            // Only Registered source tracks are written; every other flag is
                            // skipped without using a slot. Continuing the example, source flags
                            // Deleted, Registered, Registered fill slot 1 from the second item and
                            // slot 2 from the third, and 2 is returned.
                            switch (sourceItem.EditFlag)
                            {
                                case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered:
                                    // The existing destination object is overwritten in place, so
                                    // destList itself is never reassigned.
                                    ConvertItem(sourceItem, destList[idxList[idxFlag]], IsMonochrome);
                                    idxFlag += 1;
                                break;
                            }
                        }
                    }
                }
            return idxFlag;
        }

        /// <summary>
        /// Convert source item into destination item
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns name="Destination item"></returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV421.Device.UserAuth.CTrackInfo source, DataObjectV79.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
        {
            if (source == null)
            {
                // A null source returns null and leaves any supplied dest unchanged.
                return null;
            }
            else
            {
                // When dest is given, that same instance is filled and returned.
                if (dest == null) { dest = new DataObjectV79.Device.UserAuth.CTrackInfo(); }

                    DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                    // refNull1 is null, so the track setting is always a new object that replaces
                    // dest.TrackSetting.
                    dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
                    // When the source has no counter, dest.TrackCounter is left as it was;
                    // otherwise it is rebuilt from scratch.
                    if (source.TrackCounter != null)
                    {
                        dest.TrackCounter = new DataObjectV79.Device.UserAuth.Parameter.CTrackCounter();
                            dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                            dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                            int index = 0;
                            // Each list gets a new collection, filled in source order with newly
                            // allocated counters. An empty source list yields an empty collection.
                            dest.TrackCounter.TotalCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                            for (index = 0; index <= source.TrackCounter.TotalCounterList.Count - 1; index++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                                dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[index], ref refNull2));
                            }
                            dest.TrackCounter.CopyCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                            for (index = 0; index <= source.TrackCounter.CopyCounterList.Count - 1; index++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                                dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[index], ref refNull3));
                            }
                            dest.TrackCounter.PrintCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                            for (index = 0; index <= source.TrackCounter.PrintCounterList.Count - 1; index++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                                dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[index], ref refNull4));
                            }
                            dest.TrackCounter.ScanFaxCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                            for (index = 0; index <= source.TrackCounter.ScanFaxCounterList.Count - 1; index++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                                dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[index], ref refNull5));
                            }
                            dest.TrackCounter.TotalSizeCounterList = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounterCollection();
                            for (index = 0; index <= source.TrackCounter.TotalSizeCounterList.Count - 1; index++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                                dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[index], ref refNull6));
                            }
                    }
                    // Uses CCommon.GetEditFlag from this conversion's Common namespace, so a flag
                    // outside its four cases becomes the V79 enum's zero value.
                    dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                    dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            }
            return dest;
        }

        /// <summary>
        /// Convert source item into destination item
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns name="Destination item"></returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV421.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV79.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
        {
            // When dest is null, a new setting is assigned through ref, so the caller's variable
            // sees it. Nested objects on dest, such as TotalPrint and FunctionLimit, are written
            // into rather than replaced.
            if (dest == null) { dest = new DataObjectV79.Device.UserAuth.Parameter.CTrackSetting(); }
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
                    // Limits, print permissions, colour send and box limits are copied as they
                    // are; only the function values below are derived.
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;
                dest.ColorSend.IsSend = source.ColorSend.IsSend;
                //Convert BoxNumberLimit
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

                //Convert Function Limit
                    // On a colour device, copy, scan and print allow "All" whenever colour
                    // printing is allowed, whatever the B/W setting. For example,
                    // ColorPrint.IsPrint = False with BwPrint.IsPrint = True gives "BlackOnly",
                    // and both False gives "Off".
                    if (IsMonochrome == false)
                    {
                        if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
                        {
                            dest.FunctionLimit.EnableCopy2 = "All";
                            dest.FunctionLimit.EnableScan2 = "All";
                            dest.FunctionLimit.EnablePrint2 = "All";
                        }
                        else if (!source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
                        {
                            dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                            dest.FunctionLimit.EnableScan2 = "BlackOnly";
                            dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                        }
                        else if (source.ColorPrint.IsPrint && !source.BwPrint.IsPrint)
                        {
                            dest.FunctionLimit.EnableCopy2 = "All";
                            dest.FunctionLimit.EnableScan2 = "All";
                            dest.FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = "Off";
                            dest.FunctionLimit.EnableScan2 = "Off";
                            dest.FunctionLimit.EnablePrint2 = "Off";
                        }
                        // On a colour device, fax send and print send never become "Off": a
                        // disallowed colour send still leaves "BlackOnly".
                        if (source.ColorSend.IsSend)
                        {
                            dest.FunctionLimit.EnableFaxSend2 = "All";
                            dest.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                            dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        // On a monochrome device, copy, print and print send are set to "All"
                        // whatever the print permissions. For example, BwPrint.IsPrint false still
                        // gives EnableCopy2 "All". Only fax send and scan follow ColorSend.IsSend,
                        // giving "All" or "BlackOnly".
                        dest.FunctionLimit.EnableCopy2 = "All";
                        dest.FunctionLimit.EnablePrint2 = "All";
                        dest.FunctionLimit.EnablePrintSend2 = "All";
                        if (source.ColorSend.IsSend)
                        {
                            dest.FunctionLimit.EnableFaxSend2 = "All";
                            dest.FunctionLimit.EnableScan2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                            dest.FunctionLimit.EnableScan2 = "BlackOnly";
                        }
                    }
                // Both custom patterns are switched off on every conversion, whatever dest held
                // before.
                dest.CopyCustomPattern.IsEnable = false;
                dest.ScanCustomPattern.IsEnable = false;
            return dest;
        }

        /// <summary>
        /// Convert source item into destination item
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns name="Destination item"></returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV421.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Copies CounterType and Count, creating dest when it is null. Every caller here
            // passes a null local, so each counter is a new object.
            if (dest == null) { dest = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounter(); }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Convert source item into destination item
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns name="Destination item"></returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV421.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Works like ConvertTypeCounter for size counters, copying SizeCode and Count.
            if (dest == null) { dest = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounter(); }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }

    }
}
