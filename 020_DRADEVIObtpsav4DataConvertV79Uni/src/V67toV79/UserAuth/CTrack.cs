
/*
 * Converts track (department) records from the V67 data objects into the V79 data objects,
 * following the same pattern as the user conversion. CreateCollection builds a new list, and
 * MoveCollection overwrites qualifying rows in an existing list. Both go through ConvertItem,
 * which rebuilds the settings with ConvertTrackSetting and rebuilds each counter list entry by
 * entry. On monochrome devices the copy, print and print-send modes change "BlackOnly" to "All".
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V67toV79.UserAuth
{
    using SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth;
    using DstAuth = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common;
    using DstCommon = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

    public class CTrack
    {
        /// <summary>
        /// Returns a new collection with one converted entry per source entry, in the same order. A
        /// null source entry becomes a null entry, because ConvertItem returns null for it.
        /// </summary>
        public static DstAuth.CTrackInfoCollection CreateCollection(SrcAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {
            DstAuth.CTrackInfoCollection ret = new DstAuth.CTrackInfoCollection();
            foreach (SrcAuth.CTrackInfo source in sourceList)
            {
                ret.Add(ConvertItem(source, null, IsMonochrome));
            }
            return ret;
        }

        /// <summary>
        /// Fills existing destination rows in place and returns how many were filled; destList is
        /// never reassigned and its count does not change.
        /// </summary>
        public static int MoveCollection(SrcAuth.CTrackInfoCollection sourceList, ref DstAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {
            int i = default(int);
            int[] intIndexes = null;
            int intIndexSize = 0;
            int intCount = 0;
                if (intStartIndex <= destList.Count - 1)
                {
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        // In this switch, Appended and Modified exit the switch and the row index
                        // is recorded. Every other flag hits continue and skips the row.
                        switch (destList[i].EditFlag)
                        {
                            case DstCommon.CEnumDefine.EEditFlag.Appended:
                            case DstCommon.CEnumDefine.EEditFlag.Modified:
                                break;
                            default:
                                continue;
                            break;
                        }
                        // The index array grows by one element for each target row, so the target
                        // indexes stay in ascending order.
                        System.Array.Resize(ref intIndexes, intIndexSize + 1);
                        intIndexes[intIndexSize] = i;
                        intIndexSize += 1;
                    }
                    if (intIndexSize > 0)
                    {
                        // Example: destination flags are [Modified, Appended] and intStartIndex is
                        // 0, so the targets are rows 0 and 1. Source flags are [Appended,
                        // Registered, Deleted]. The Appended source is skipped, Registered fills
                        // row 0, Deleted fills row 1, and the method returns 2.
                        foreach (SrcAuth.CTrackInfo source in sourceList)
                        {
                            if (intCount >= intIndexSize)
                            {
                                break;
                            }
                            // A source row is accepted when it is Registered, Modified or Deleted.
                            // An Appended source row is skipped and does not use up a target row.
                            switch (source.EditFlag)
                            {
                                case SrcCommon.CEnumDefine.EEditFlag.Registered:
                                case SrcCommon.CEnumDefine.EEditFlag.Modified:
                                case SrcCommon.CEnumDefine.EEditFlag.Deleted:
                                    ConvertItem(source, destList[intIndexes[intCount]], IsMonochrome);
                                    intCount += 1;
                                break;
                            }
                        }
                    }
                }
            // Returns 0 when intStartIndex is past the last row or when no row qualifies.
            return intCount;
        }

        public static DstAuth.CTrackInfo ConvertItem(SrcAuth.CTrackInfo source, DstAuth.CTrackInfo dest, bool IsMonochrome)
        {
            // A null source returns null, and any dest that was passed in is left unchanged.
            if (source == null)
            {
                return null;
            }
            if (dest == null)
            {
                dest = new DstAuth.CTrackInfo();
            }
            int i = default(int);
                // Because this reference is null, ConvertTrackSetting builds a new settings
                // object. dest.TrackSetting is therefore replaced even when an existing dest was
                // passed in.
                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
                // When the source counter is null, the existing TrackCounter on dest is kept.
                // Otherwise a new counter replaces it, and each of its five lists is rebuilt from
                // the source entries.
                if (source.TrackCounter != null)
                {
                    dest.TrackCounter = new DstAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                        i = 0;
                        dest.TrackCounter.TotalCounterList = new DstAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                        }
                        dest.TrackCounter.CopyCounterList = new DstAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                        }
                        dest.TrackCounter.PrintCounterList = new DstAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                        }
                        dest.TrackCounter.ScanFaxCounterList = new DstAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                        }

                        dest.TrackCounter.TotalSizeCounterList = new DstAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                        }
                }
                // The edit flag is mapped through the shared helper because the source and
                // destination enums are different types. The counter-clear flag is copied as it
                // is.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        public static DstAuth.Parameter.CTrackSetting ConvertTrackSetting(SrcAuth.Parameter.CTrackSetting source, ref DstAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
        {
            // A supplied dest is filled in place; a null dest becomes a new object that is
            // returned and also passed back through ref. Nested parts such as TotalPrint and
            // FunctionLimit are assigned field by field, so they must already exist on dest.
            if (dest == null)
            {
                dest = new DstAuth.Parameter.CTrackSetting();
            }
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
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                    // On colour devices the three modes are copied as they are. On monochrome
                    // devices only the exact value "BlackOnly" is changed to "All", and any other
                    // value is copied unchanged.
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
                    // The scan and fax-send modes are copied unchanged for both device types.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
            return dest;
        }

        public static DstAuth.Parameter.CTypeCounter ConvertTypeCounter(SrcAuth.Parameter.CTypeCounter source, ref DstAuth.Parameter.CTypeCounter dest)
        {
            // Copies the counter type and count. ConvertItem always passes null, so every counter
            // entry it produces is a new object.
            if (dest == null)
            {
                dest = new DstAuth.Parameter.CTypeCounter();
            }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        public static DstAuth.Parameter.CSizeCounter ConvertSizeCounter(SrcAuth.Parameter.CSizeCounter source, ref DstAuth.Parameter.CSizeCounter dest)
        {
            // Copies the size code and count into dest, or into a new object when dest is null.
            if (dest == null)
            {
                dest = new DstAuth.Parameter.CSizeCounter();
            }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }

    }
}
