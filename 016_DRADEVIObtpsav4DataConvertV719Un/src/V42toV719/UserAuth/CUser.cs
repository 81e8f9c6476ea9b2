// Written from the V42toV79 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V42toV719.UserAuth
{
/// <summary>
/// Converts V42 user-authentication records into V719 ones. CreateCollection builds a new list, and
/// MoveCollection overwrites chosen items of an existing list; both convert each record through
/// ConvertItem. ConvertItem in turn calls ConvertAuthUserSetting, ConvertTypeCounter and
/// ConvertSizeCounter. oAppOption is passed down only to choose the colour level of the converted
/// print, send, scan, copy and fax permissions.
/// </summary>
public class CUser
{
    /// <summary>
    /// Converts every source item, whatever its EditFlag, into a new V719 item in source order,
    /// because ConvertItem gets a null dest and creates each one. A null source item yields null
    /// from ConvertItem, and that null is what gets added. An empty source gives an empty
    /// collection.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection oDest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection();
        foreach (DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo oSource in sourceList)
        {
            oDest.Add(ConvertItem(oSource, null, oAppOption));
        }
        return oDest;
    }

    /// <summary>
    /// Returns how many dest items were overwritten. The items are updated in place and destList
    /// itself is never reassigned. Example: dest flags [Registered, Appended, Modified, Appended]
    /// with start 1 give positions [1,2,3]. Source flags [Deleted, Registered, Appended] then write
    /// source[1] into dest[1] and source[2] into dest[2], and return 2. dest[3] and dest[0] are
    /// left untouched.
    /// </summary>
    public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
        // Despite its name, this holds dest indexes, not source flags. It grows by one through
        // Array.Resize for each matching dest item and stays null when none match, which the
        // listCounter check below guards against.
        int[] sourceEditFlagList = null;
        int listCounter = 0;
        int myCount = 0;
        int destIndex = default(int);
        // Nothing is scanned when intStartIndex is past the last index; with Count 5 and start 5,
        // no item is written and 0 is returned.
        if (intStartIndex <= destList.Count - 1)
        {
            // Only Appended and Modified dest items become targets. Items with any other flag keep
            // their contents.
            for (destIndex = intStartIndex; destIndex <= destList.Count - 1; destIndex++)
            {
                switch (destList[destIndex].EditFlag)
                {
                    case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                    case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                        System.Array.Resize(ref sourceEditFlagList, listCounter + 1);
                        sourceEditFlagList[listCounter] = destIndex;
                        listCounter += 1; //indexの項目を入れる
                    break;
                }
            }

            if (listCounter > 0)
            {
                // Source items flagged View, Add or Update pair in order with the collected
                // positions, so the first such item goes to the first Add or Update item. Such
                // items beyond listCounter are not written. Other flags are skipped and use no
                // position.
                foreach (DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo oSource in sourceList)
                {
                    switch (oSource.EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered:
                        case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified:

                            // This break leaves only the switch, not the foreach. Once every
                            // collected position is used, the remaining source items are still
                            // visited but nothing more is written, and myCount stops at
                            // listCounter.
                            if (myCount >= listCounter) break;
                            // The return value is not needed because ConvertItem fills the
                            // existing dest item and returns that same object. Its EditFlag is
                            // then replaced by the source item's mapped flag.
                            ConvertItem(oSource, destList[sourceEditFlagList[myCount]], oAppOption);
                            myCount += 1;
                        break;
                    }
                }
            }
        }

        // Never larger than listCounter, and 0 when the start index is out of range or no dest
        // item is Appended or Modified.
        return myCount;
    }

    /// <summary>
    /// With a dest given, fields are overwritten in place and the same object is returned. A null
    /// source returns null and leaves dest untouched. Parts whose source is null (UserAuthData,
    /// AuthCounter) keep whatever dest already held.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {

        if (source == null) { return null; }
        if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo(); }

            // A null ref makes ConvertAuthUserSetting build a new setting, which replaces any
            // setting dest already held. Every later write to dest.AuthUserSetting, such as
            // CardAuthData and the refer licence below, has to come after this call or it would be
            // lost.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
            dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

            if (source.UserAuthData != null)
            {
                // Writes into the UserAuthData object dest already holds; none is created here.
                    // Only card authentication data is carried over, and the match is exact. For
                    // any other method, UserAuthData and CardAuthData are left as they are.
                    if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                    {
                        dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                        dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                        dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                        dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                        dest.UserAuthData.CardType = source.UserAuthData.CardType;
                        // ConvertAuthUserSetting does not copy CardAuthData, so it is copied here
                        // onto the new setting, only in the card case.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                    }
            }

            if (source.AuthCounter != null)
            {
                // A new counter object is created, so counters already on a reused dest are
                // discarded rather than merged.
                dest.AuthCounter = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthCounter();
                    dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                    dest.AuthCounter.UserType = source.AuthCounter.UserType;

                    int myCount = 0;
                    // Each of the five counter lists is rebuilt in source order, with the same
                    // index variable reused for each loop. Every entry is a new object because
                    // ConvertTypeCounter or ConvertSizeCounter gets a null ref. An empty source
                    // list gives an empty dest list.
                    dest.AuthCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (myCount = 0; myCount <= source.AuthCounter.TotalCounterList.Count - 1; myCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[myCount], ref refNull2));
                    }

                    dest.AuthCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (myCount = 0; myCount <= source.AuthCounter.CopyCounterList.Count - 1; myCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[myCount], ref refNull3));
                    }

                    dest.AuthCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (myCount = 0; myCount <= source.AuthCounter.PrintCounterList.Count - 1; myCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[myCount], ref refNull4));
                    }

                    dest.AuthCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (myCount = 0; myCount <= source.AuthCounter.ScanFaxCounterList.Count - 1; myCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[myCount], ref refNull5));
                    }

                    // Size counters take the same path through ConvertSizeCounter, copying
                    // SizeCode and Count for each entry.
                    dest.AuthCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (myCount = 0; myCount <= source.AuthCounter.TotalSizeCounterList.Count - 1; myCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[myCount], ref refNull6));
                    }

                    // These writes sit inside the AuthCounter branch, so the refer level is copied
                    // only when source.AuthCounter is not null. They go into the ReferLicence
                    // object of the setting created above.
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                    DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup RefGroup = default(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                    // Appends twenty groups numbered "1" through "20" as text. Apart from the
                    // number, each is a default object, and no group data is read from the source.
                    // They are added to whatever list the new setting already holds.
                    for (int intGroup = 1; intGroup <= 20; intGroup++)
                    {
                        RefGroup = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                        RefGroup.ReferGroupNo = intGroup.ToString();
                        dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(RefGroup);
                    }
            }
            // Set for every non-null source, whichever branches ran. In MoveCollection this
            // replaces the target's Appended or Modified flag with the mapped flag of the source
            // item written into it.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
        return dest;
    }

    /// <summary>
    /// When dest is null, a new setting is created and assigned back through the ref. Otherwise
    /// dest is overwritten in place. Nested objects such as FunctionLimit, TotalPrint, BwPrint,
    /// ColorPrint, ColorSend and BoxNumberLimit are written into the ones dest already holds; none
    /// is created here. oAppOption is read only when one of the five mapped permissions is true.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
        if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting(); }

            dest.AuthNo = source.AuthNo;
            dest.UserType = source.UserType;
            dest.Address = source.Address;
            dest.UserName = source.UserName;
            dest.OverWritePassword = source.OverWritePassword;
            dest.Password = source.Password;

            //AuthDataは別途シリアライズ 1.5.AuthUserSettingの構成変更 SC-E-StartPrint-003
            dest.TargetTrackType = source.TargetTrackType;
            dest.TrackID = source.TrackID;
            dest.TrackName = source.TrackName;
            dest.IconID = source.IconID;
            dest.AccountStop = source.AccountStop;
            // SC-E-SyncTrack-001 2014-05-07 start.
            if (!(string.IsNullOrEmpty(dest.TrackName)))
            {
                dest.SynchronizedTrack = "On";
            }
            else
            {
                dest.SynchronizedTrack = "Off";
            }
            // SC-E-SyncTrack-001 2014-05-07 end.
            // 1.11.FunctionLimitの構成変更 SC-E-PM-002
                dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                // v3
                dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                // v4
                dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                // V42 2014.08.22
                dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                // V42
                dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;

                // Each of the five permissions also gets a three-state text form. False gives
                // "Off"; true gives "All" when BulkFunctionConvertTrueIsColor is set and
                // "BlackOnly" otherwise. Example: IsEnableCopy true with the option off gives
                // EnableCopy2 "BlackOnly". The boolean is still copied above, so dest carries both
                // forms. Box, ScanToUsb, AuthDevice, MobilePrint, UsbRead, WebBrowser and address
                // input get no text form.
                if (source.FunctionLimit.IsEnablePrint)
                {
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        dest.FunctionLimit.EnablePrint2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                    }
                }
                else
                {
                    dest.FunctionLimit.EnablePrint2 = "Off";
                }
                if (source.FunctionLimit.IsEnablePrintSend)
                {
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        dest.FunctionLimit.EnablePrintSend2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                    }
                }
                else
                {
                    dest.FunctionLimit.EnablePrintSend2 = "Off";
                }
                if (source.FunctionLimit.IsEnableScan)
                {
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        dest.FunctionLimit.EnableScan2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableScan2 = "BlackOnly";
                    }
                }
                else
                {
                    dest.FunctionLimit.EnableScan2 = "Off";
                }
                if (source.FunctionLimit.IsEnableCopy)
                {
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        dest.FunctionLimit.EnableCopy2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                    }
                }
                else
                {
                    dest.FunctionLimit.EnableCopy2 = "Off";
                }
                if (source.FunctionLimit.IsEnableFaxSend)
                {
                    if (oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                    }
                }
                else
                {
                    dest.FunctionLimit.EnableFaxSend2 = "Off";
                }

            //1.1.TotalPrintの構成変更 SC-E-ChkUsrPrn-001
                dest.TotalPrint.Limit = source.TotalPrint.Limit;
                dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            // 1.2.BwPrintの構成変更 SC-E-ChkUsrPrn-002
                dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                dest.BwPrint.Limit = source.BwPrint.Limit;

            // 1.3.ColorPrintの構成変更 SC-E-ChkUsrPrn-002
                dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                dest.ColorPrint.Limit = source.ColorPrint.Limit;

            // 1.4.ColorSendの構成変更 SC-E-ChkUsrPrn-002
                dest.ColorSend.IsSend = source.ColorSend.IsSend;

                // Both pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied independently, as
                // they stand in the source.
                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
        return dest;
    }

    /// <summary>
    /// When dest is null, a new counter is created and assigned back through the ref; otherwise it
    /// is overwritten in place. ConvertItem always passes null, so each call there yields a new
    /// object. CounterType and Count are copied unchanged.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
    {
        if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter(); }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
        return dest;
    }


    /// <summary>
    /// Follows the same ref pattern as ConvertTypeCounter, copying SizeCode and Count unchanged.
    /// ConvertItem always passes null, so each entry is new.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
    {
        if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter(); }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;
        return dest;
    }
}
}
