


/*
 * Converts V79 user records into V421 user records, including authentication settings, card
 * authentication data and usage counters. CreateCollection builds a new list with one converted
 * entry per source entry. MoveCollection instead picks the destination entries flagged Registered
 * or Deleted from a start index on, then overwrites them in order with the source entries flagged
 * Registered, Appended or Modified. ConvertItem does each conversion: it calls
 * ConvertAuthUserSetting for the settings and ConvertTypeCounter or ConvertSizeCounter for each
 * counter, then appends twenty numbered refer groups. The CAppOption argument is passed down from
 * the collection methods through ConvertItem to ConvertAuthUserSetting.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV421.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV79;
    using DRADEVIO.bt.psa.v4.DataObjectV421;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV421.Common;

/// <summary>
/// Has only static methods and no fields, so calls share no state; its two counter helpers copy the
/// same fields as the ones in CTrack.
/// </summary>
public class CUser
{

#region CreateCollection

    /// <summary>
    /// Keeps the source order and makes one Add per source entry, including a null entry, which
    /// ConvertItem turns into null; sourceList itself must not be null because the foreach reads it
    /// directly.
    /// </summary>
    public static DataObjectV421.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
    {


        DataObjectV421.Device.UserAuth.CUserInfoCollection destList = new DataObjectV421.Device.UserAuth.CUserInfoCollection();
        foreach (DataObjectV79.Device.UserAuth.CUserInfo sourceItem in sourceList)
        {

            destList.Add(ConvertItem(sourceItem, null, oAppOption));
        }
        return destList;

    }
#endregion

#region MoveCollection

    /// <summary>
    /// Unlike the track version, the slots chosen here are destination entries flagged Registered
    /// or Deleted. Example: destination flags [Appended, Registered, Deleted, Modified] with
    /// intStartIndex 0 give oExtractList [1, 2]. The first two eligible source entries then
    /// overwrite positions 1 and 2, and the method returns 2. A start index past the end returns 0
    /// and changes nothing.
    /// </summary>
    public static int MoveCollection(DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV421.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
    {

        // oExtractList holds the chosen destination positions, isINdex counts them, i walks
        // destList, and j counts the slots written and becomes the return value.
        int[] oExtractList = null;
        int isINdex = 0;
        int i = 0;
        int j = 0;
        if (intStartIndex <= destList.Count - 1)
        {
            for (i = intStartIndex; i <= destList.Count - 1; i++)
            {
                switch (destList[i].EditFlag)
                {
                    case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered:
                    case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted:
                        // The array grows by one element per match, so its length matches isINdex
                        // and its positions stay in ascending order.
                        System.Array.Resize(ref oExtractList, isINdex + 1);
                        oExtractList[isINdex] = i;
                        isINdex += 1;
                    break;
                }
            }
            if (isINdex > 0)
            {
                // Pairing is by position only; source entries with any other flag, such as
                // Deleted, are skipped and use no slot.
                foreach (DataObjectV79.Device.UserAuth.CUserInfo oSourceItem in sourceList)
                {
                    switch (oSourceItem.EditFlag)
                    {
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // The entry is filled in place, so the returned object is not needed.
                            // Once every collected slot is used, the remaining source entries are
                            // not written.
                            if (j >= isINdex) break;
                            // The overwritten entry also takes its EditFlag from the source entry,
                            // so a slot that was flagged Deleted ends with the flag
                            // CCommon.GetEditFlag gives for that source entry.
                            ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo)oSourceItem, destList[oExtractList[j]], oAppOption);
                            j += 1;
                        break;
                    }
                }
            }
        }
        // j never exceeds isINdex, so the returned count is at most the number of slots found.
        return j;
    }

#endregion


#region ConvertItem

    public static DataObjectV421.Device.UserAuth.CUserInfo ConvertItem(DataObjectV79.Device.UserAuth.CUserInfo source, DataObjectV421.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
    {

        if (source == null)
        {
            // A null source returns null and leaves a supplied dest untouched.
            return null;
        }

        if (dest == null)
        {
            dest = new DataObjectV421.Device.UserAuth.CUserInfo();
        }


            DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
            // refNull1 is null, so a new CAuthUserSetting replaces any that dest already had; the
            // card data, refer level and refer groups below are all written onto this new object.
            dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

            //CUserAuthData
            if (source.UserAuthData != null)
            {
                    // This is an exact, case-sensitive string comparison. For any other method,
                    // including null, the block is skipped and dest.UserAuthData keeps its
                    // existing values. dest.UserAuthData is read without a null check, so it must
                    // already exist on dest.
                    if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                    {
                        dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                        dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                        dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                        dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                        dest.UserAuthData.CardType = source.UserAuthData.CardType;
                        // CardAuthData is taken from source.AuthUserSetting, not from
                        // UserAuthData, and is set only in the card case.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                    }
            }

            //CAuthCounter
            if (source.AuthCounter != null)
            {
                // A present source counter replaces dest.AuthCounter with a new object. A null one
                // leaves dest.AuthCounter as it was and also skips the refer level and refer group
                // settings.
                dest.AuthCounter = new DataObjectV421.Device.UserAuth.Parameter.CAuthCounter();
                    dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                    dest.AuthCounter.UserType = source.AuthCounter.UserType;

                    int intJ = 0;

                    //総合カウンタ
                    dest.AuthCounter.TotalCounterList = new DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection();
                    // Each list is rebuilt with one new V421 counter per source counter, in order,
                    // so an empty source list gives an empty list.
                    for (intJ = 0; intJ <= source.AuthCounter.TotalCounterList.Count - 1; intJ++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intJ], ref refNull2));
                    }

                    //CopyCounterList
                    dest.AuthCounter.CopyCounterList = new DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intJ = 0; intJ <= source.AuthCounter.CopyCounterList.Count - 1; intJ++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intJ], ref refNull3));
                    }

                    //PrintCounterList
                    dest.AuthCounter.PrintCounterList = new DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intJ = 0; intJ <= source.AuthCounter.PrintCounterList.Count - 1; intJ++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intJ], ref refNull4));
                    }

                    //ScanFaxCounterList
                    dest.AuthCounter.ScanFaxCounterList = new DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intJ = 0; intJ <= source.AuthCounter.ScanFaxCounterList.Count - 1; intJ++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intJ], ref refNull5));
                    }

                    //TotalSizeCounter
                    dest.AuthCounter.TotalSizeCounterList = new DataObjectV421.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (intJ = 0; intJ <= source.AuthCounter.TotalSizeCounterList.Count - 1; intJ++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intJ], ref refNull6));
                    }


                //CUserReferLevelSetting
                    // The refer settings are set only when source.AuthCounter is present, because
                    // they sit inside that block.
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                    // These values go onto the setting just created by ConvertAuthUserSetting,
                    // which does not copy ReferLicence itself.
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                //ReferGroupSetting
                    //IsReferGroupSettingsがFalseでも、20アイテム追加しておく
                    for (int i = 1; i <= 20; i++)
                    {
                        // Twenty groups are appended with ReferGroupNo "1" through "20"; no other
                        // group field is taken from the source.
                        DataObjectV421.Device.UserAuth.Parameter.CUserReferLicenceGroup ReferLicenceGroup = new DataObjectV421.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                        ReferLicenceGroup.ReferGroupNo = i.ToString();
                        dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(ReferLicenceGroup);
                    }

            }

            // EditFlag and IsExecuteCounterClear are set regardless of whether counter or card
            // data was present.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


        return dest;
    }

#endregion


#region ConvertAuthUserSetting
    /// <summary>
    /// Copies the identity, track and limit fields, then rewrites several permission flags from the
    /// V79 string fields ending in 2. source and all its nested objects are read without null
    /// checks and must be present. A null dest gets a new object, which also reaches the caller
    /// through the ref argument.
    /// </summary>
    public static DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
    {
        if (dest == null)
        {
            dest = new DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting();
        }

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

            //CTotalPrint
                dest.TotalPrint.Limit = source.TotalPrint.Limit;
                dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            //CBwPrint
                dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                dest.BwPrint.Limit = source.BwPrint.Limit;

            //CColorPrint
                dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                dest.ColorPrint.Limit = source.ColorPrint.Limit;


            //CColorSend
                dest.ColorSend.IsSend = source.ColorSend.IsSend;


            //Function
                // The Print, Scan, PrintSend, Copy and FaxSend flags copied here are overwritten
                // further down from the matching *2 fields, so these copies never reach the
                // result.
                dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint; //Print
                dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan; //ScanToPC
                dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend; //Send(プリントボックス)
                dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy; //Copy
                dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend; //Fax送信
                dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox; //BoxOperation
                dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput; //EnableOperation
                dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb; //ScanToUsb(BTコピー対象)
                dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice; //AuthDevice(BTコピー対象)

                // MobilePrint, UsbRead and WebBrowser have no string counterpart here, so the
                // copied values are kept.
                dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint; //MobilePrint
                dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead; //UsbRead
                dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser; //WebBrowser

                //EnablePrint2 -> EnablePrint
                switch (source.FunctionLimit.EnablePrint2)
                {
                    // Only the exact string "Off" disables the function; any other value,
                    // including null or an unknown word, enables it. For example, EnablePrint2
                    // "BlackOnly" gives IsEnablePrint true.
                    case "Off":
                        dest.FunctionLimit.IsEnablePrint = false;
                        break;
                    default:
                        dest.FunctionLimit.IsEnablePrint = true;
                    break;
                }

                //EnablePrintSend2 -> EnablePrintSend
                switch (source.FunctionLimit.EnablePrintSend2)
                {
                    case "Off":
                        dest.FunctionLimit.IsEnablePrintSend = false;
                        break;
                    default:
                        dest.FunctionLimit.IsEnablePrintSend = true;
                    break;
                }

                //EnableCopy2 -> EnableCopy
                switch (source.FunctionLimit.EnableCopy2)
                {
                    case "Off":
                        dest.FunctionLimit.IsEnableCopy = false;
                        break;
                    default:
                        dest.FunctionLimit.IsEnableCopy = true;
                    break;
                }

                //EnableScan2 -> EnableScan
                switch (source.FunctionLimit.EnableScan2)
                {
                    case "Off":
                        dest.FunctionLimit.IsEnableScan = false;
                        break;
                    default:
                        dest.FunctionLimit.IsEnableScan = true;
                    break;
                }

                //EnableFaxSend2 -> EnableFaxSend
                switch (source.FunctionLimit.EnableFaxSend2)
                {
                    // FaxSend follows the same "Off"-only rule as the four switches above.
                    case "Off":
                        dest.FunctionLimit.IsEnableFaxSend = false;
                        break;
                    default:
                        dest.FunctionLimit.IsEnableFaxSend = true;
                    break;
                }

                // Colour sending is set to true whatever source.ColorSend.IsSend held; the track
                // conversion instead derives this flag from EnableScan2 and EnableFaxSend2.
                dest.ColorSend.IsSend = true;

                // Both kinds of printing are likewise set to true, replacing the IsPrint values
                // copied from the source earlier.
                dest.ColorPrint.IsPrint = true;
                dest.BwPrint.IsPrint = true;


            //BoxNumberLimit
                // Both limit pairs are copied, IsLimitOn/Limit and LimitOn/LimitValue.
                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


        // The returned object is the same instance the ref argument now points at.
        return dest;

    }
#endregion

#region ConvertTypeCounter
    /// <summary>
    /// Copies CounterType and Count. ConvertItem always passes a fresh null ref, so each call
    /// creates a new counter.
    /// </summary>
    public static DataObjectV421.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV79.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV421.Device.UserAuth.Parameter.CTypeCounter dest)
    {

        if (dest == null)
        {
            dest = new DataObjectV421.Device.UserAuth.Parameter.CTypeCounter();
        }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

        return dest;
    }
#endregion

#region ConvertSizeCounter
    /// <summary>
    /// Copies SizeCode and Count; source must not be null, and a null dest is replaced by a new
    /// size counter.
    /// </summary>
    public static DataObjectV421.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV79.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV421.Device.UserAuth.Parameter.CSizeCounter dest)
    {

        if (dest == null)
        {
            dest = new DataObjectV421.Device.UserAuth.Parameter.CSizeCounter();
        }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        return dest;
    }
#endregion


}
}
