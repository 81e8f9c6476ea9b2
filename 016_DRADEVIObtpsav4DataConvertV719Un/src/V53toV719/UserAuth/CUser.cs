// Written from the V53toV79 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V53toV719.UserAuth
{
    using SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth;
    using SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter;
    using SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common;
    using DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using DestParameter = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
    using DestCommon = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

/// <summary>
/// Converts V53 user records, with their auth settings, card data and counters, into V719 user
/// records, following the same export and import pattern as the track converter.
/// </summary>
public class CUser
{

#region Export Data
    /// <summary>
    /// Export path: one new V719 user per source user, in source order, with oAppOption and
    /// IsMonochrome handed to each conversion.
    /// </summary>
    public static DestUserAuth.CUserInfoCollection CreateCollection(SrcUserAuth.CUserInfoCollection sourceList, CAppOption oAppOption, bool IsMonochrome)
    {
        DestUserAuth.CUserInfoCollection collectionSource = new DestUserAuth.CUserInfoCollection();
        foreach (SrcUserAuth.CUserInfo objItem in sourceList)
        {
            // A null target makes ConvertItem allocate; a null source entry yields null, which is
            // added as is.
            collectionSource.Add(CUser.ConvertItem(objItem, null, oAppOption, IsMonochrome));
        }
        return collectionSource;
    }
#endregion

#region Import Data
    /// <summary>
    /// Import path: writes source users into existing Appended or Modified slots of destList from
    /// intStartIndex on, pairing by position, and returns the number written; destList itself is
    /// not reassigned.
    /// </summary>
    public static int MoveCollection(SrcUserAuth.CUserInfoCollection sourceList, ref DestUserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption, bool IsMonochrome)
    {
        int count = 0;
        // Slot indices, grown one element per hit; count is its length and createIndex is the next
        // slot to fill.
        int[] arrCreateItems = null;
        int createIndex = 0;
        int resultIndex = 0;

            // A start index past the end skips all work and returns 0.
            if (intStartIndex <= destList.Count - 1)
            {
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Slots with any other flag, Deleted or Registered for example, match no case
                    // and are skipped.
                    switch (destList[i].EditFlag)
                    {
                        case DestCommon.CEnumDefine.EEditFlag.Modified:
                            System.Array.Resize(ref arrCreateItems, count + 1);
                            arrCreateItems[count] = i;
                            count = count + 1;
                            break;
                        // Appended slots are collected the same way as Modified ones, in scan
                        // order.
                        case DestCommon.CEnumDefine.EEditFlag.Appended:
                            System.Array.Resize(ref arrCreateItems, count + 1);
                            arrCreateItems[count] = i;
                            count = count + 1;
                        break;
                    }
                }
                // With no slot, the source list is not enumerated at all.
                if ((count > 0))
                {
                    foreach (SrcUserAuth.CUserInfo objSource in sourceList)
                    {
                        // Example: slots {1, 4} and source flags Deleted, Appended, Modified,
                        // Registered write source 1 to slot 1 and source 2 to slot 4, leave source
                        // 3 unwritten, and return 2.
                        switch (objSource.EditFlag)
                        {
                            case SrcCommon.CEnumDefine.EEditFlag.Modified:
                            case SrcCommon.CEnumDefine.EEditFlag.Registered:
                            case SrcCommon.CEnumDefine.EEditFlag.Appended:
                                // Each matching source item takes the next collected slot in
                                // order; matching source items beyond the slots are not
                                // written.
                                if (createIndex >= count) break;
                                // The slot object is filled in place, so the return value is not
                                // kept.
                                ConvertItem(objSource, destList[arrCreateItems[createIndex]], oAppOption, IsMonochrome);
                                createIndex = createIndex + 1;
                                break;
                            default:
                            break;
                        }
                    }
                }
            }
            // The result is the count of written items, never more than the number of slots.
            resultIndex = createIndex;
        return resultIndex;
    }
#endregion

#region ConvertItem
    /// <summary>
    /// Fills dest from source, creating dest when it is null; returns null for a null source and
    /// leaves dest untouched in that case.
    /// </summary>
    public static DestUserAuth.CUserInfo ConvertItem(SrcUserAuth.CUserInfo source, DestUserAuth.CUserInfo dest, CAppOption oAppOption, bool IsMonochrome)
    {

        if (source == null)
        {
            return null;
        }
        if (dest == null)
        {
            dest = new DestUserAuth.CUserInfo();
        }
            //with start
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
            // refNull1 is null, so a new auth setting always replaces dest.AuthUserSetting, even
            // on an existing slot; source.AuthUserSetting is read without a check and must not be
            // null.
            dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);
            if (source.UserAuthData != null)
            {
                    // Card data is copied only when the method string equals "CardAuth" exactly,
                    // compared case-sensitively; for any other method dest.UserAuthData keeps what
                    // it held.
                    if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                    {
                        // dest.UserAuthData is written through directly, so it must already exist
                        // on dest.
                        dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                        dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                        dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                        dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                        dest.UserAuthData.CardType = source.UserAuthData.CardType;
                        //add with 2012/5/16
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                        //add with end 2012/5/16
                    }
            }
            // The refer-level copy and the twenty refer groups below sit inside this block, so a
            // source without a counter leaves both at whatever the new auth setting holds.
            if (source.AuthCounter != null)
            {
                // A new counter replaces any existing one and its five lists are rebuilt by
                // position, so no old counter entries survive; each source list must be non-null.
                dest.AuthCounter = new DestParameter.CAuthCounter();
                    dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                    dest.AuthCounter.UserType = source.AuthCounter.UserType;
                    // One index variable is reused for all five list loops, each restarting at 0.
                    int i = 0;
                    dest.AuthCounter.TotalCounterList = new DestParameter.CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                    }
                    dest.AuthCounter.CopyCounterList = new DestParameter.CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                    }
                    dest.AuthCounter.PrintCounterList = new DestParameter.CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                    }
                    dest.AuthCounter.ScanFaxCounterList = new DestParameter.CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                    }
                    dest.AuthCounter.TotalSizeCounterList = new DestParameter.CSizeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                    }
                //ReferLevel
                    // Only the refer level itself is copied. Source refer groups are not read.
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                //ReferGroup
                    DestParameter.CUserReferLicenceGroup objGroup = default(DestParameter.CUserReferLicenceGroup);
                    // Adds twenty groups numbered "1" to "20", in that order, to the group list of
                    // the auth setting created above; only ReferGroupNo is set on each.
                    for (int intGroupNo = 1; intGroupNo <= 20; intGroupNo++)
                    {
                        objGroup = new DestParameter.CUserReferLicenceGroup();
                        // The number is stored as a string, so 7 becomes "7".
                        objGroup.ReferGroupNo = intGroupNo.ToString();
                        dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(objGroup);
                    }
            }
            // The edit flag is mapped by name through GetEditFlag; this line and the next run
            // whether or not the source has a counter.
            dest.EditFlag = v4.DataConvertV719.UnityToUnity.V53toV719.Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            //with end

        return dest;
    }

    /// <summary>
    /// Copies the user's auth setting field by field into dest, creating it when the caller's
    /// variable is null, which through ref also updates that variable.
    /// </summary>
    public static DestParameter.CAuthUserSetting ConvertAuthUserSetting(SrcParameter.CAuthUserSetting source, ref DestParameter.CAuthUserSetting dest, CAppOption oAppOption, bool IsMonochrome)
    {
        if (dest == null)
        {
            dest = new DestParameter.CAuthUserSetting();
        }
            // Identity, track binding and password fields are copied as they are; fields not
            // listed keep whatever dest already held.
            dest.AuthNo = source.AuthNo;
            dest.UserType = source.UserType;
            dest.Address = source.Address;
            dest.UserName = source.UserName;
            dest.OverWritePassword = source.OverWritePassword;
            dest.Password = source.Password;
            dest.TargetTrackType = source.TargetTrackType;
            dest.TrackID = source.TrackID;
            dest.TrackName = source.TrackName;
            dest.IconID = source.IconID;
            dest.AccountStop = source.AccountStop;
                // Limit and function groups are written member by member into sub-objects that
                // must already exist on both source and dest.
                dest.TotalPrint.Limit = source.TotalPrint.Limit;
                dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                dest.BwPrint.Limit = source.BwPrint.Limit;
                dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                dest.ColorPrint.Limit = source.ColorPrint.Limit;
                dest.ColorSend.IsSend = source.ColorSend.IsSend;
                // Unlike the track setting, the user setting also carries the plain on/off flags
                // for print, scan, print-send, copy and fax-send.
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
                //add with start
                if (!IsMonochrome)
                {
                    // Colour-capable devices keep the three colour-mode strings as they are.
                    dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                }
                else
                {
                    // On a monochrome device "BlackOnly" becomes "All" for copy, print and
                    // print-send; other values, null included, pass through, so "All" stays "All".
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

                //add with end
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                // Scan and fax-send modes are copied whatever IsMonochrome is.
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                // All four box-limit members are copied, both the flag pair and the value pair.
                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
        return dest;
    }


    /// <summary>
    /// Copies counter type and count, creating dest when the caller's variable is null; ConvertItem
    /// passes a null variable each time, so every call from there yields a new object.
    /// </summary>
    public static DestParameter.CTypeCounter ConvertTypeCounter(SrcParameter.CTypeCounter source, ref DestParameter.CTypeCounter dest)
    {
        if (dest == null)
        {
            dest = new DestParameter.CTypeCounter();
        }
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
        return dest;
    }

    /// <summary>
    /// Same pattern for size counters, copying the size code and count.
    /// </summary>
    public static DestParameter.CSizeCounter ConvertSizeCounter(SrcParameter.CSizeCounter source, ref DestParameter.CSizeCounter dest)
    {
        if (dest == null)
        {
            dest = new DestParameter.CSizeCounter();
        }
            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;
        return dest;
    }
#endregion

}
}
