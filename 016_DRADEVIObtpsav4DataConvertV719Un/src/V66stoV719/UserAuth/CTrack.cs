// Written from the V66stoV79 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66stoV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66stoV719.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV719;
    using Device = DRADEVIO.bt.psa.v4.DataObjectV719.Device;
    using DataObjectV66s = DRADEVIO.bt.psa.v4.DataObjectV66s;

    /// <summary>
    /// Converts tracking entries, each with its settings and counters, from the V66s model to the
    /// V719 model. CreateCollection builds a new list, while MoveCollection writes into usable
    /// slots of an existing list. Both go through ConvertItem, which in turn uses
    /// ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter.
    /// </summary>
    public class CTrack
    {
#region Public Functions

        /// <summary>
        /// Every source entry is converted into a new object in source order, whatever its
        /// EditFlag. A null entry adds null, because ConvertItem returns null for a null source.
        /// </summary>
        public static Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV66s.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {

            Device.UserAuth.CTrackInfoCollection destList = new Device.UserAuth.CTrackInfoCollection();

            foreach (DataObjectV66s.Device.UserAuth.CTrackInfo sourceItem in sourceList)
            {

                destList.Add(ConvertItem(sourceItem, null, IsMonochrome));

            }

            return destList;

        }


        /// <summary>
        /// Writes qualifying source entries into existing destination slots and returns how many
        /// were written. Example: dest flags [Registered, Modified, Appended, Registered] with
        /// intStartIndex 1 give usable slots [1, 3]. Source flags [Deleted, Appended, Registered,
        /// Modified] then fill slot 1 from Appended and slot 3 from Registered, skip Modified
        /// because both slots are used, and return 2. destList itself is never reassigned; its slot
        /// objects are changed in place.
        /// </summary>
        public static int MoveCollection(DataObjectV66s.Device.UserAuth.CTrackInfoCollection sourceList, ref Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {

            int i = default(int);
            int movedcount = 0;
            // Holds the indexes of usable destination slots in order, growing by one per slot; it
            // stays null when none qualify.
            int[] fromIndex = null;
            int j = 0;


                // When intStartIndex is past the last index, nothing is written and 0 is
                // returned.
                if (intStartIndex <= (destList.Count - 1))
                {

                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {

                        // Only slots flagged Modified or Registered can be overwritten; any other
                        // flag skips the slot through continue.
                        switch (destList[i].EditFlag)
                        {
                            case Device.Common.CEnumDefine.EEditFlag.Modified:
                            case Device.Common.CEnumDefine.EEditFlag.Registered:
                                break;
                            default:
                                continue;
                            break;
                        }

                        // Array.Resize on a null array creates a new one, so the first usable slot
                        // gives fromIndex a length of 1.
                        System.Array.Resize(ref fromIndex, j + 1);
                        fromIndex[j] = i;
                        j += 1;

                    }

                    // With no usable slots the source list is not read at all, and 0 is returned.
                    if (j > 0)
                    {

                        foreach (DataObjectV66s.Device.UserAuth.CTrackInfo sourceItem in sourceList)
                        {

                            // Appended, Modified and Registered source entries qualify; Deleted,
                            // NotRegistered and the error flags are skipped.
                            switch (sourceItem.EditFlag)
                            {

                                case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified:
                                case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered:

                                    // The n-th copied source entry fills the n-th usable slot;
                                    // qualifying source entries beyond the usable slots are not
                                    // written.
                                    if (movedcount >= j) break;
                                    // The return value is ignored because ConvertItem fills the
                                    // slot object it is given. That object's TrackSetting, and its
                                    // TrackCounter when the source has one, are replaced by new
                                    // objects.
                                    ConvertItem(sourceItem, destList[fromIndex[movedcount]], IsMonochrome);
                                    movedcount += 1;
                                break;
                            }
                        }

                    }

                }


            return movedcount;

        }


        /// <summary>
        /// Copies one tracking entry into dest, creating dest when null, and returns it. A null
        /// source returns null without touching dest.
        /// </summary>
        public static Device.UserAuth.CTrackInfo ConvertItem(DataObjectV66s.Device.UserAuth.CTrackInfo source, Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
        {

            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new Device.UserAuth.CTrackInfo();
            }


            int i = default(int);


                // Passing a null local makes ConvertTrackSetting create a new setting, so
                // dest.TrackSetting is always replaced, never edited in place.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);

                // When the source has no counter, dest.TrackCounter keeps its previous value: the
                // constructor value for a new dest, or the old counter for a reused slot.
                if (source.TrackCounter != null)
                {

                    dest.TrackCounter = new Device.UserAuth.Parameter.CTrackCounter();


                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                        i = 0;

                        // Each of the five counter lists is rebuilt from empty in source order, so
                        // a reused dest keeps none of its old counts.
                        dest.TrackCounter.TotalCounterList = new Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                        {
                            // Declared inside the loop, the local is null on each pass, so every
                            // call creates a separate counter instead of overwriting the one from
                            // the previous pass.
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                        }

                        dest.TrackCounter.CopyCounterList = new Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                        }

                        dest.TrackCounter.PrintCounterList = new Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                        }

                        dest.TrackCounter.ScanFaxCounterList = new Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                        }

                        // The size counters use ConvertSizeCounter, which copies a size code
                        // instead of a counter type.
                        dest.TrackCounter.TotalSizeCounterList = new Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                        }


                }

                // This is where a slot filled by MoveCollection takes the source entry's flag; for
                // example, a Registered slot filled from an Appended entry ends up Appended.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


            return dest;

        }


        /// <summary>
        /// Copies one tracking setting into dest, creating it when the ref argument is null, and
        /// returns the same object. Dest's nested limit objects must already exist. IsMonochrome
        /// affects only the copy, print and print-send permissions.
        /// </summary>
        public static Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV66s.Device.UserAuth.Parameter.CTrackSetting source, ref Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
        {

            if (dest == null)
            {
                dest = new Device.UserAuth.Parameter.CTrackSetting();
            }


                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;

                dest.AccountStop = source.AccountStop;


                    // The limit value and its switch are copied independently, so an unused limit
                    // keeps its value.
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;


                //Add for V6.20

                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;



                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                //Add end for V6.20


                    dest.ColorSend.IsSend = source.ColorSend.IsSend;



                    // Both pairs of box-number limit fields are copied as they stand, with no
                    // value derived from the other pair.
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


                //Modify for V6.10


                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    //Add for V6.20
                    dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;

                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;

                    //Add for V6.1
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    //Add End for V6.1

                    //Add for V6.12
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                    //Add End for V6.12

                    //Add for V6.33
                    if (!(IsMonochrome))
                    {
                        // For a colour device the three permissions are copied unchanged.
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        // On a monochrome device "BlackOnly" is turned into "All", and every other
                        // value passes through. Example: "BlackOnly" becomes "All", while "Off"
                        // stays "Off".
                        if (source.FunctionLimit.EnableCopy2 == "BlackOnly") //Add for V6.10  SP1
                        {
                            dest.FunctionLimit.EnableCopy2 = "All";

                        } //Add for V6.10  SP1
                        else //Add for V6.10  SP1
                        {
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        }

                        // Print uses the same "BlackOnly" to "All" rule as copy.
                        if (source.FunctionLimit.EnablePrint2 == "BlackOnly") //Add for V6.10  SP1
                        {
                            dest.FunctionLimit.EnablePrint2 = "All";

                        } //Add for V6.10  SP1
                        else //Add for V6.10  SP1
                        {
                            dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        }

                        // Print-and-send uses the same rule.
                        if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly") //Add for V6.10  SP1
                        {
                            dest.FunctionLimit.EnablePrintSend2 = "All";

                        } //Add for V6.10  SP1
                        else //Add for V6.10  SP1
                        {
                            dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                        }
                    }
                    //Add End for V6.33

                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    // Scan and fax send are copied unchanged whatever IsMonochrome is.
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                    //Modify end for V6.10



            return dest;

        }


        /// <summary>
        /// Copies the counter type and count into dest, creating dest when the ref argument is
        /// null, and returns it; source must be non-null.
        /// </summary>
        public static Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter source, ref Device.UserAuth.Parameter.CTypeCounter dest)
        {

            if (dest == null)
            {
                dest = new Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;

        }


        /// <summary>
        /// Same as ConvertTypeCounter, but keyed by a size code instead of a counter type.
        /// </summary>
        public static Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter source, ref Device.UserAuth.Parameter.CSizeCounter dest)
        {

            if (dest == null)
            {
                dest = new Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;

        }


#endregion

    }
}
