
/*
 * Converts department tracking accounts from the V521 data model to the V79 one, either into a new
 * collection or by overwriting chosen entries of an existing collection. CreateCollection and
 * MoveCollection both hand each entry to ConvertItem. ConvertItem builds the track setting through
 * ConvertTrackSetting and rebuilds the five counter lists through ConvertTypeCounter and
 * ConvertSizeCounter. The monochrome flag is passed down to ConvertTrackSetting, where it changes
 * how three colour restrictions are copied. Every method is static and keeps no state between
 * calls.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V521toV79.UserAuth
{
    using V521 = DRADEVIO.bt.psa.v4.DataObjectV521;
    using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;

    /// <summary>
    /// Converts department tracking accounts from the V521 data objects to the V79 ones.
    /// </summary>
    public class CTrack
    {


#region Public function

        /// <summary>
        /// Create CTrackInfoCollection
        /// </summary>
        /// <param name="sourceList">Source list</param>
        /// <param name="IsMonochrome">Flag</param>
        /// <returns>New CTrackInfoCollection</returns>
        public static CTrackInfoCollection CreateCollection(V521.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {
            // Builds a fresh target list with one converted entry per source entry, in source
            // order; an empty source gives an empty list, and a null source list throws when the
            // foreach starts.
            V79.Device.UserAuth.CTrackInfoCollection destList = new V79.Device.UserAuth.CTrackInfoCollection();
            CTrackInfo destItem = default(CTrackInfo);

            foreach (V521.Device.UserAuth.CTrackInfo sourceItem in sourceList)
            {
                // Passing null as the target makes ConvertItem create a new CTrackInfo; a null
                // source entry comes back as null and is still passed to Add, keeping positions
                // aligned with the source.
                destItem = ConvertItem(sourceItem, null, IsMonochrome);

                //add to list
                destList.Add(destItem);
            }
            return destList;
        }

        /// <summary>
        /// Convert from goalElements to currentElements
        /// </summary>
        /// <param name="sourceList">Source list</param>
        /// <param name="destList">Destination list</param>
        /// <param name="intStartIndex">Start index</param>
        /// <param name="IsMonochrome">Flag</param>
        /// <returns>Number of converted items</returns>
        public static int MoveCollection(V521.Device.UserAuth.CTrackInfoCollection sourceList, ref V79.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {
            // editedFlag collects the target indices, from intStartIndex on, whose flag is
            // Appended or Modified; editedIndex is how many were found, and k counts how many have
            // been overwritten, which is also the return value.
            int[] editedFlag = null;
            int editedIndex = 0;
            int k = 0;

                //List changed
                if (intStartIndex > destList.Count - 1) { goto EXIT_FUNCTION; }

                //Get list changed
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Only entries at or after intStartIndex are scanned, so earlier entries are
                    // never overwritten; a start index beyond the last entry returns 0 before this
                    // loop.
                    switch (destList[i].EditFlag)
                    {
                        case V79.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case V79.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // Array.Resize on a null array creates one of length 1, so the array
                            // grows by one slot per hit and holds exactly editedIndex indices in
                            // ascending order.
                            System.Array.Resize(ref editedFlag, editedIndex + 1);
                            editedFlag[editedIndex] = i;
                            editedIndex += 1;
                        break;
                    }
                }

                //No changed
                if (editedIndex <= 0) { goto EXIT_FUNCTION; }

                // Pairs the k-th qualifying source entry with the k-th recorded target index.
                // Example: targets from index 1 flagged Appended, Registered, Modified, Appended
                // give editedFlag = [1, 3, 4]; the first three source entries flagged Registered,
                // Appended or Deleted overwrite dest[1], dest[3] and dest[4], while source entries
                // with other flags use no slot.
                foreach (V521.Device.UserAuth.CTrackInfo sourceItem in sourceList)
                {
                    // Stops once every recorded slot is used, so extra source entries are ignored;
                    // if the source runs out first, k ends below editedIndex and the remaining
                    // slots keep their old contents.
                    if (k >= editedIndex)
                    {
                        break;
                    }
                    switch (sourceItem.EditFlag)
                    {
                        case V521.Device.Common.CEnumDefine.EEditFlag.Registered:
                        case V521.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case V521.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            // The return value is not needed because ConvertItem writes into the
                            // passed, non-null target object itself, including replacing its
                            // EditFlag with the mapped source flag.
                            ConvertItem(sourceItem, destList[editedFlag[k]], IsMonochrome);
                            k += 1;
                        break;
                    }
                }


// Both early exits jump here with k still 0, so the caller receives 0 when the start index is past
// the end or no target entry is Appended or Modified.
EXIT_FUNCTION:;
            //return index of destList
            return k;
        }

        /// <summary>
        /// Convert CTrackInfo
        /// </summary>
        /// <param name="source">Source Data</param>
        /// <param name="dest">Destination Data</param>
        /// <param name="IsMonochrome">monochrome</param>
        /// <returns>Converted data</returns>
        public static CTrackInfo ConvertItem(V521.Device.UserAuth.CTrackInfo source, V79.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
        {
            // A null source yields null without touching dest; otherwise a missing target is
            // created, so callers pass null to get a new object or an existing one to update it in
            // place.
            if (source == null) { return null; }
            if (dest == null) { dest = new CTrackInfo(); }

                //track setting
                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                // The null ref target makes ConvertTrackSetting build a new setting, so
                // TrackSetting is replaced rather than updated even on a reused entry; a null
                // source.TrackSetting throws there, since it is read without a check.
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);

                // When the source has no counter, dest.TrackCounter is left as it was: kept on a
                // reused entry, or whatever a new CTrackInfo starts with.
                if (source.TrackCounter != null)
                {
                    // The counter is rebuilt from scratch, so no counts from the target's earlier
                    // state survive; each of the five source lists must be non-null because its
                    // Count is read directly.
                    dest.TrackCounter = new CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                        int i = 0;

                        //total counter list
                        dest.TrackCounter.TotalCounterList = new CTypeCounterCollection();
                        // Each element goes through ConvertTypeCounter with a null target, so
                        // every converted counter is a new object and the target list keeps the
                        // source's order and length.
                        for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                        }

                        //copy counter list
                        dest.TrackCounter.CopyCounterList = new CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                        }

                        //print counter list
                        dest.TrackCounter.PrintCounterList = new CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                        }

                        //Scan / FAX counter list
                        dest.TrackCounter.ScanFaxCounterList = new CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                        }

                        //total size counter
                        dest.TrackCounter.TotalSizeCounterList = new CSizeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                        }
                }

                //edit flag
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

                //IsExecuteCounterClear
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// Convert CTrackSetting
        /// </summary>
        /// <param name="source">Source Data</param>
        /// <param name="dest">Destination Data</param>
        /// <param name="IsMonochrome">monochrome</param>
        /// <returns>Converted data</returns>
        public static CTrackSetting ConvertTrackSetting(V521.Device.UserAuth.Parameter.CTrackSetting source, ref V79.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
        {
            // Creates the target when the ref argument is null, which also updates the caller's
            // variable. source must not be null, and dest's TotalPrint, BwPrint, ColorPrint,
            // ColorSend, BoxNumberLimit, FunctionLimit, CopyCustomPattern and ScanCustomPattern
            // must already exist, since they are written without being created.
            if (dest == null) { dest = new CTrackSetting(); }

                //track id
                dest.TrackID = source.TrackID;
                //track type
                dest.TrackType = source.TrackType;
                //track name
                dest.TrackName = source.TrackName;
                // track info
                dest.TrackInfo = source.TrackInfo;
                //track password
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
                //account stop
                dest.AccountStop = source.AccountStop;

                //total print
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                //b&w print
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                //color print
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                //color send
                    dest.ColorSend.IsSend = source.ColorSend.IsSend;

                //box number limit
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

                //function limit
                    dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                    dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                    dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                    dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                    dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    // In colour mode the three values pass through unchanged. In monochrome mode a
                    // value exactly equal to "BlackOnly" (case-sensitive) becomes "All", and any
                    // other value, null included, is copied; for example EnableCopy2 "BlackOnly"
                    // gives "All", while "All" stays "All".
                    if (IsMonochrome == false)
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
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
                    // Scan and fax restrictions are copied the same way in both modes, because the
                    // monochrome rule touches only copy, print and print-send.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                //copy custom pattern
                dest.CopyCustomPattern.IsEnable = false;

                //scan custom pattern
                dest.ScanCustomPattern.IsEnable = false;

            // Both custom patterns were switched off above regardless of the source, so a
            // converted account never carries an enabled copy or scan custom pattern.
            return dest;
        }

        /// <summary>
        /// Convert CTypeCounter
        /// </summary>
        /// <param name="source">Source Data</param>
        /// <param name="dest">Destination Data</param>
        /// <returns>Converted data</returns>
        public static CTypeCounter ConvertTypeCounter(V521.Device.UserAuth.Parameter.CTypeCounter source, ref V79.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Copies the counter type and count into the target, creating it for a null ref
            // argument; source must not be null.
            if (dest == null) { dest = new CTypeCounter(); }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Convert CSizeCounter
        /// </summary>
        /// <param name="source">Source Data</param>
        /// <param name="dest">Destination Data</param>
        /// <returns>Converted data</returns>
        public static CSizeCounter ConvertSizeCounter(V521.Device.UserAuth.Parameter.CSizeCounter source, ref V79.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Copies the size code and count into the target, creating it for a null ref argument;
            // source must not be null.
            if (dest == null) { dest = new CSizeCounter(); }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }

#endregion

    }
}
