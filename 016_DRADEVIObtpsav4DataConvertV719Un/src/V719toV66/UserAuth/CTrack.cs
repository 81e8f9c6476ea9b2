// Written from the V79toV66 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV66.UserAuth
{
    using V66 = DRADEVIO.bt.psa.v4.DataObjectV66;
    using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;

public class CTrack
{

    public static V66.Device.UserAuth.CTrackInfoCollection CreateCollection(V719.Device.UserAuth.CTrackInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {
        V66.Device.UserAuth.CTrackInfoCollection oDest = new V66.Device.UserAuth.CTrackInfoCollection();
        foreach (V719.Device.UserAuth.CTrackInfo oItem in sourceList)
        {
            oDest.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo)oItem, null, oAppOption, IsMonochrome));
        }
        return oDest;
    }

    /// <summary>
    /// Overwrites existing destList entries in place instead of adding new ones, and returns how
    /// many it wrote. destList must not be null because its Count is read first. The ref parameter
    /// is never reassigned, so the caller's collection object stays the same.
    /// </summary>
    public static int MoveCollection(V719.Device.UserAuth.CTrackInfoCollection sourceList, ref V66.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {
        int intIndex = default(int);
        // Holds the destList indexes that may be overwritten. It grows by one element per match
        // through Array.Resize, which allocates a one-element array on the first call while the
        // array is still null.
        int[] arryDestIndex = null;
        int intDestLength = 0;
        // Serves both as the next free slot in arryDestIndex and as the return value, so it ends
        // equal to the number of source items converted.
        int intDestIndex = 0;
            // When intStartIndex is past Count - 1, no slot is collected and the function
            // returns 0.
            if (intStartIndex <= destList.Count - 1)
            {
                for (intIndex = intStartIndex; intIndex <= destList.Count - 1; intIndex++)
                {
                    // Only entries flagged Appended or Registered become target slots. Entries
                    // with any other flag are left untouched.
                    switch (destList[intIndex].EditFlag)
                    {
                        case V66.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case V66.Device.Common.CEnumDefine.EEditFlag.Registered:
                            System.Array.Resize(ref arryDestIndex, intDestLength + 1);
                            arryDestIndex[intDestLength] = intIndex;
                            intDestLength += 1;
                        break;
                    }
                }

                // With no target slot, sourceList is never enumerated and 0 is returned.
                if (intDestLength > 0)
                {
                    // Source items fill the slots in the order both appear. For example, destList
                    // flags [Registered, Modified, Appended] with start 0 give slots [0, 2].
                    // Source flags [Modified, Appended, Deleted, Registered] then send Modified
                    // into destList[0] and Deleted into destList[2], skip Appended, and skip
                    // Registered because both slots are used, so the method returns 2.
                    foreach (V719.Device.UserAuth.CTrackInfo oItem in sourceList)
                    {
                        switch (oItem.EditFlag)
                        {
                            case V719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            case V719.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case V719.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // This break only leaves the switch. The foreach keeps running
                                // over the remaining source items, but writes nothing once every
                                // collected slot is filled.
                                if (intDestIndex >= intDestLength) break;
                                // The existing slot object is filled in place, so the returned
                                // reference is not needed here.
                                ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo)oItem, destList[arryDestIndex[intDestIndex]], oAppOption, IsMonochrome);
                                intDestIndex += 1;
                            break;
                        }
                    }
                }
            }

        return intDestIndex;
    }

    /// <summary>
    /// Copies one V719 track into dest, or into a new V66 object when dest is null, and returns
    /// that same object. MoveCollection relies on the in-place filling.
    /// </summary>
    public static V66.Device.UserAuth.CTrackInfo ConvertItem(V719.Device.UserAuth.CTrackInfo source, V66.Device.UserAuth.CTrackInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {

        // A null source returns null before dest is touched, so a reused slot keeps its old
        // values.
        if (source == null) { return null; }

        if (dest == null)
        {
            dest = new V66.Device.UserAuth.CTrackInfo();
        }

            // Passing a null local makes ConvertTrackSetting allocate a new setting on every call.
            // Any TrackSetting already on a reused dest is replaced rather than updated.
            DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, oAppOption, IsMonochrome);
            // When the source has no counter, dest.TrackCounter is left as it was. A reused slot
            // therefore keeps its previous counters.
            if (source.TrackCounter != null)
            {
                // A new counter object with new lists is created, so the destination counts come
                // only from the source and never add to earlier values.
                dest.TrackCounter = new V66.Device.UserAuth.Parameter.CTrackCounter();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                    int iCountList = 0;

                    // TotalCounter
                    dest.TrackCounter.TotalCounterList = new V66.Device.UserAuth.Parameter.CTypeCounterCollection();
                    // Each counter list is copied by index in the same order. Every source list
                    // read here must be non-null, because its Count is read without a check.
                    for (iCountList = 0; iCountList <= source.TrackCounter.TotalCounterList.Count - 1; iCountList++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[iCountList], ref refNull2));
                    }

                    // CopyCounter
                    dest.TrackCounter.CopyCounterList = new V66.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (iCountList = 0; iCountList <= source.TrackCounter.CopyCounterList.Count - 1; iCountList++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[iCountList], ref refNull3));
                    }

                    // PrintCounter
                    dest.TrackCounter.PrintCounterList = new V66.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (iCountList = 0; iCountList <= source.TrackCounter.PrintCounterList.Count - 1; iCountList++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[iCountList], ref refNull4));
                    }

                    // ScanFaxCounter
                    dest.TrackCounter.ScanFaxCounterList = new V66.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (iCountList = 0; iCountList <= source.TrackCounter.ScanFaxCounterList.Count - 1; iCountList++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[iCountList], ref refNull5));
                    }

                    // PageSizeCounter
                    dest.TrackCounter.TotalSizeCounterList = new V66.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (iCountList = 0; iCountList <= source.TrackCounter.TotalSizeCounterList.Count - 1; iCountList++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[iCountList], ref refNull6));
                    }


            }
            // The edit flag is mapped through the common helper and set whether or not a counter
            // was copied. The same holds for the counter-clear flag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


        return dest;
    }
    /// <summary>
    /// source is dereferenced without a check, so it must not be null. Nested parts such as
    /// TotalPrint, FunctionLimit and BoxNumberLimit are written into but never created here, so the
    /// destination object must already carry them.
    /// </summary>
    public static V66.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(V719.Device.UserAuth.Parameter.CTrackSetting source, ref V66.Device.UserAuth.Parameter.CTrackSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {

        if (dest == null)
        {
            dest = new V66.Device.UserAuth.Parameter.CTrackSetting();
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
                // Monochrome narrowing applies only when IsMonochrome is true and the option is
                // false. For example, EnableCopy2 "All" becomes "BlackOnly", while any other value
                // passes through unchanged. The same rule covers print and print-and-send.
                if (IsMonochrome && oAppOption.BulkFunctionConvertTrueIsColor == false)
                {
                    //Copy/Print/Print&Send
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

                    dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                }

                // Scan and fax limits are copied verbatim in both branches and are never narrowed.
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
        return dest;
    }

    /// <summary>
    /// When dest is null, a new counter is assigned through the ref parameter, so the caller's
    /// variable sees it too. The callers pass a new null local each time, so every call allocates a
    /// new object.
    /// </summary>
    public static V66.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V719.Device.UserAuth.Parameter.CTypeCounter source, ref V66.Device.UserAuth.Parameter.CTypeCounter dest)
    {
        if (dest == null)
        {
            dest = new V66.Device.UserAuth.Parameter.CTypeCounter();
        }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

        return dest;
    }

    /// <summary>
    /// Works like ConvertTypeCounter but for per-size counts. It allocates through the ref
    /// parameter when dest is null, and source must not be null.
    /// </summary>
    public static V66.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V719.Device.UserAuth.Parameter.CSizeCounter source, ref V66.Device.UserAuth.Parameter.CSizeCounter dest)
    {
        if (dest == null)
        {
            dest = new V66.Device.UserAuth.Parameter.CSizeCounter();
        }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        return dest;
    }
}
}
