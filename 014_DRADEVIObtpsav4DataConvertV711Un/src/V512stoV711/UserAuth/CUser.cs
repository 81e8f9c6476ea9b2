
/*
 * Converts V512s user records, including authentication settings, card data and usage counters,
 * into the V711 object model. CreateCollection builds a new collection from all source items.
 * MoveCollection writes qualifying source items over selected slots of an existing V711
 * collection. Both call ConvertItem for each item, and ConvertItem builds the setting through
 * ConvertAuthUserSetting, copies card data, and converts each counter entry through
 * ConvertTypeCounter and ConvertSizeCounter. The CAppOption argument is passed from both
 * collection methods through ConvertItem to ConvertAuthUserSetting; all methods are static and
 * share no state.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V512stoV711.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

public class CUser
{

    /// <summary>
    /// Create UserInfoCollection
    /// </summary>
    public static DataObjectV711.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV512s.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
    {
        DataObjectV711.Device.UserAuth.CUserInfoCollection oDest = new DataObjectV711.Device.UserAuth.CUserInfoCollection();

        // Items keep their source order; a null item becomes a null entry, because ConvertItem
        // returns null for it.
        foreach (DataObjectV512s.Device.UserAuth.CUserInfo item in sourceList)
        {
            oDest.Add(ConvertItem(item, null, oAppOption));
        }

        return oDest;
    }
    /// <summary>
    /// Move UserInfoCollection
    /// </summary>
    public static int MoveCollection(DataObjectV512s.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV711.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
    {

        // intMoveTo holds the destination indices that may be overwritten, intAddedCnt how many
        // were found, and intMoveCnt how many source items have been written. intMoveCnt is the
        // return value, and destList keeps its count because slots are overwritten, never added.
        int[] intMoveTo = null;
        int intAddedCnt = 0;
        int intMoveCnt = 0;

        int inti = default(int);
            //残りの領域に対して処理する
            if (System.Convert.ToInt32(intStartIndex) <= (destList.Count - 1))
            {
                // Unlike CTrack.MoveCollection, slots flagged Deleted are reused as well as those
                // flagged Appended. Example: with 4 entries and a start of 1, where entry 1 is
                // Deleted and entry 3 is Appended, intMoveTo becomes [1, 3].
                for (inti = System.Convert.ToInt32(intStartIndex); inti <= destList.Count - 1; inti++)
                {

                    switch (destList[inti].EditFlag)
                    {
                        case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                        case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                            System.Array.Resize(ref intMoveTo, intAddedCnt + 1);
                            intMoveTo[intAddedCnt] = inti;
                            intAddedCnt += 1;
                        break;
                    }

                }

                if (intAddedCnt > 0)
                {
                    foreach (DataObjectV512s.Device.UserAuth.CUserInfo item in sourceList)
                    {
                        // Source items flagged Registered, Appended or Modified fill the slots in
                        // order. Deleted source items are skipped here, and once every slot is
                        // used the remaining items are ignored. Continuing the example, two
                        // qualifying items go to destList[1] and destList[3], and 2 is returned.
                        switch (item.EditFlag)
                        {
                            case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified:
                                if (intMoveCnt >= intAddedCnt) break;
                                // The existing object is filled in place, so the returned
                                // reference is not kept.
                                ConvertItem(item, destList[intMoveTo[intMoveCnt]], oAppOption);
                                intMoveCnt += 1;
                            break;
                        }
                    }
                }
            }

            return intMoveCnt;

    }

    /// <summary>
    /// Convert User
    /// </summary>
    public static DataObjectV711.Device.UserAuth.CUserInfo ConvertItem(DataObjectV512s.Device.UserAuth.CUserInfo source, DataObjectV711.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
    {
        // A null source returns null and leaves any supplied dest untouched; otherwise dest, or a
        // new object, is filled and returned.
        if (source == null) { return null; }

        if (dest == null) { dest = new DataObjectV711.Device.UserAuth.CUserInfo(); }

            // The null ref makes ConvertAuthUserSetting build a fresh setting, so
            // dest.AuthUserSetting is replaced by a new object on every call; oAppOption is
            // forwarded to it.
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
            dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);
            if (source.UserAuthData != null)
            {
                    // Card data is copied only when the method string equals CardAuth exactly,
                    // using an ordinal, case-sensitive comparison. For any other method,
                    // dest.UserAuthData is left as it was.
                    if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                    {
                        dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                        dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                        dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                        dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                        dest.UserAuthData.CardType = source.UserAuthData.CardType;

                        // This must run after the setting is replaced above; done any earlier, the
                        // card data would land on the discarded setting object.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                    }
            }

            // With no source counter block, dest.AuthCounter keeps its prior value, and the
            // refer-licence steps below are skipped as well.
            if (source.AuthCounter != null)
            {
                dest.AuthCounter = new DataObjectV711.Device.UserAuth.Parameter.CAuthCounter();

                    dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                    dest.AuthCounter.UserType = source.AuthCounter.UserType;


                    int intCount = 0;

                    // Each of the five counter lists is rebuilt as a new collection, converting
                    // its entries one by one in source order.
                    dest.AuthCounter.TotalCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intCount = 0; intCount <= source.AuthCounter.TotalCounterList.Count - 1; intCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intCount], ref refNull2));
                    }

                    dest.AuthCounter.CopyCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intCount = 0; intCount <= source.AuthCounter.CopyCounterList.Count - 1; intCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intCount], ref refNull3));
                    }

                    dest.AuthCounter.PrintCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intCount = 0; intCount <= source.AuthCounter.PrintCounterList.Count - 1; intCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intCount], ref refNull4));
                    }

                    dest.AuthCounter.ScanFaxCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (intCount = 0; intCount <= source.AuthCounter.ScanFaxCounterList.Count - 1; intCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intCount], ref refNull5));
                    }

                    dest.AuthCounter.TotalSizeCounterList = new DataObjectV711.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (intCount = 0; intCount <= source.AuthCounter.TotalSizeCounterList.Count - 1; intCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intCount], ref refNull6));
                    }

                    // The refer-level fields are copied onto the setting built by
                    // ConvertAuthUserSetting, which does not copy them itself.
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                    // Adds 20 refer-group entries, numbered with the strings 1 to 20, to the group
                    // list of the new setting; only the group number is set on each entry.
                    for (intCount = 1; intCount <= 20; intCount++)
                    {
                        DataObjectV711.Device.UserAuth.Parameter.CUserReferLicenceGroup oLicenceGroupList = new DataObjectV711.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                        oLicenceGroupList.ReferGroupNo = intCount.ToString();
                        dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(oLicenceGroupList);
                    }
            }
            // The edit flag is mapped through the shared CCommon helper, because the source and
            // destination enums are different types.
            dest.EditFlag = V512stoV711.Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
        return dest;
    }
    /// <summary>
    /// Convert AuthUserSetting
    /// </summary>
    public static CAuthUserSetting ConvertAuthUserSetting(DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption)
    {
        // Fills dest, creating it when the ref is null, and returns it. source and its sub-objects
        // are dereferenced without a check, so a null source raises NullReferenceException.
        if (dest == null) { dest = new CAuthUserSetting(); }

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

            // TrackName is tested after it is copied, so SynchronizedTrack is On exactly when the
            // source track name is neither null nor empty.
            if (!string.IsNullOrEmpty(dest.TrackName))
            {
                dest.SynchronizedTrack = "On";
            }
            else
            {
                dest.SynchronizedTrack = "Off";
            }

                dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
                dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
                dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
                dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
                dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
                dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                dest.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
                dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;

                // Print, print-send and copy share one rule. Disabled gives Off. Enabled gives All
                // when colour printing is allowed, BlackOnly when only black-and-white printing
                // is, and keeps the preset Off when neither is. Example: IsEnableCopy true,
                // ColorPrint.IsPrint false and BwPrint.IsPrint true give EnableCopy2 = BlackOnly.
                // Unlike CTrack.ConvertTrackSetting, there is no monochrome branch.
                if (source.FunctionLimit.IsEnablePrint)
                {
                    // The preset means an enabled function with neither print flag set ends as
                    // Off.
                    dest.FunctionLimit.EnablePrint2 = "Off";
                    //TY36 モノクロカラー変更
                    if (source.ColorPrint.IsPrint)
                    {
                        dest.FunctionLimit.EnablePrint2 = "All";
                    }
                    else if (source.BwPrint.IsPrint)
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
                    dest.FunctionLimit.EnablePrintSend2 = "Off";
                    //TY36 モノクロカラー変更
                    if (source.ColorPrint.IsPrint)
                    {
                        dest.FunctionLimit.EnablePrintSend2 = "All";
                    }
                    else if (source.BwPrint.IsPrint)
                    {
                        dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                    }
                }
                else
                {
                    dest.FunctionLimit.EnablePrintSend2 = "Off";
                }

                // Scan and fax-send follow the send flag instead: disabled gives Off, and enabled
                // gives All with colour sending and BlackOnly without it.
                if (source.FunctionLimit.IsEnableScan)
                {
                    //TY36 モノクロカラー変更
                    if (source.ColorSend.IsSend)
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
                    dest.FunctionLimit.EnableCopy2 = "Off";
                    //TY36 モノクロカラー変更
                    if (source.ColorPrint.IsPrint)
                    {
                        dest.FunctionLimit.EnableCopy2 = "All";
                    }
                    else if (source.BwPrint.IsPrint)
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
                    //TY36 モノクロカラー変更
                    if (source.ColorSend.IsSend)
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

                // The limit blocks are copied after the FunctionLimit strings are derived. Those
                // strings read only source flags, so swapping the two steps would not change the
                // result.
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


        return dest;

    }

    /// <summary>
    /// Convert TypeCounter
    /// </summary>
    public static CTypeCounter ConvertTypeCounter(DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
    {
        // Every caller in this class passes a null ref, so each call here creates a new counter
        // object; a supplied dest would be filled in place.
        if (dest == null) { dest = new CTypeCounter(); }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

        return dest;
    }

    /// <summary>
    /// Applies the same in-place-or-new pattern to size-keyed counters, copying the size code and
    /// the count.
    /// </summary>
    public static CSizeCounter ConvertSizeCounter(DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
    {
        if (dest == null) { dest = new CSizeCounter(); }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        return dest;
    }
}
}
