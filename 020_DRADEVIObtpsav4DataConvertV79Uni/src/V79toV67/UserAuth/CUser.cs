


/*
 * Converts user authentication records from the V79 data objects into the V67 ones.
 * CreateCollection builds a new V67 list by converting every source entry, while MoveCollection
 * writes converted source entries into slots that already exist in a destination list. Both go
 * through ConvertItem. ConvertItem copies the setting block through ConvertAuthUserSetting, copies
 * card data, and rebuilds the counter lists through ConvertTypeCounter and ConvertSizeCounter. The
 * helpers fill a destination in place when one is given and create it when it is null, so the same
 * code serves both the build path and the overwrite path.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV67.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV67.Common;
    using AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;
    using V67 = DRADEVIO.bt.psa.v4.DataObjectV67;

/// <summary>
/// Every member is static and the class keeps no fields, so calls need no set-up and can be made in
/// any order.
/// </summary>
public class CUser
{

#region Method
    /// <summary>
    /// CUserInfoCollection作成メソッド　※生成時のみ利用
    /// </summary>
    /// <param name="sourceList">変換元</param>
    /// <param name="oAppOption">アプリケーション種別</param>
    public static V67.Device.UserAuth.CUserInfoCollection CreateCollection(V79.Device.UserAuth.CUserInfoCollection sourceList, AppOption.CAppOption oAppOption)
    {
        V67.Device.UserAuth.CUserInfoCollection ret = new V67.Device.UserAuth.CUserInfoCollection();
        foreach (V79.Device.UserAuth.CUserInfo oSource in sourceList)
        {
            // A null dest makes ConvertItem create a new V67 item. A null element in sourceList
            // comes back as null and is still passed to Add.
            ret.Add(CUser.ConvertItem(oSource, null, oAppOption));
        }
        return ret;
    }

    /// <summary>
    /// Pairs source entries with destination slots and returns how many slots were overwritten.
    /// Slots are the destList entries from intStartIndex on whose flag is Appended or Modified;
    /// sources are the sourceList entries flagged Registered or Deleted; both are matched in order.
    /// Example: with destList flags from index 1 of Appended, Registered, Modified, Appended, the
    /// slots are 1, 3 and 4. Source flags Registered, Appended, Deleted then write source 0 into
    /// slot 1 and source 2 into slot 3, and the method returns 2.
    /// </summary>
    public static int MoveCollection(V79.Device.UserAuth.CUserInfoCollection sourceList, ref V67.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, AppOption.CAppOption oAppOption)
    {
        // Grows by one element for each matching slot; Array.Resize on the initial null creates a
        // one-element array.
        int[] intIndexList = null;
        // Number of slots found, which is also the valid length of intIndexList.
        int intIndex = 0;
        // Index of the next slot to fill; when the loop ends it is the count of entries written.
        int intMoveIndex = 0;
            // Nothing is written and 0 is returned when intStartIndex is past the last index.
            if (intStartIndex <= destList.Count - 1)
            {
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case V67.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case V67.Device.Common.CEnumDefine.EEditFlag.Modified:
                            System.Array.Resize(ref intIndexList, intIndex + 1);
                            intIndexList[intIndex] = i;
                            intIndex += 1;
                        break;
                    }
                }

                // When no slot qualifies, the source list is not walked at all.
                if (intIndex > 0)
                {
                    foreach (V79.Device.UserAuth.CUserInfo oSource in sourceList)
                    {
                        switch (oSource.EditFlag)
                        {
                            case V79.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case V79.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // Once every slot is filled, later matching sources are skipped.
                                // The break leaves only the switch, so the loop keeps running
                                // without writing anything.
                                if (intMoveIndex >= intIndex) break;
                                // The existing destination item is passed in, so ConvertItem
                                // changes it in place, including its EditFlag, and the returned
                                // reference is not needed.
                                CUser.ConvertItem(oSource, destList[intIndexList[intMoveIndex]], oAppOption);
                                intMoveIndex += 1;
                            break;
                        }
                    }
                }
            }
        return intMoveIndex;
    }

    /// <summary>
    /// Copies one user record. Returns null for a null source; otherwise returns dest, or a new
    /// item when dest is null.
    /// </summary>
    public static V67.Device.UserAuth.CUserInfo ConvertItem(V79.Device.UserAuth.CUserInfo source, V67.Device.UserAuth.CUserInfo dest, AppOption.CAppOption oAppOption)
    {
        if (source == null)
        {
            return null;
        }

        if (dest == null)
        {
            dest = new V67.Device.UserAuth.CUserInfo();
        }

            // A fresh null local makes ConvertAuthUserSetting build a new setting object. That
            // object replaces dest.AuthUserSetting even when dest was passed in, so an existing
            // setting is not updated.
            DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
            dest.AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

            if (source.UserAuthData != null)
            {
                    // Card fields are copied only when the method string equals "CardAuth"
                    // exactly, using an ordinal, case-sensitive comparison. For any other method,
                    // dest.UserAuthData keeps its current values.
                    if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                    {
                        dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                        dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;

                        dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                        dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                        dest.UserAuthData.CardType = source.UserAuthData.CardType;
                        // Runs after the setting object was replaced above, so the card data lands
                        // on the new object.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                    }
            }

            if (source.AuthCounter != null)
            {
                // A new counter object is created, so any counters already on dest are discarded
                // and each list below is rebuilt from empty.
                dest.AuthCounter = new V67.Device.UserAuth.Parameter.CAuthCounter();
                    dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                    dest.AuthCounter.UserType = source.AuthCounter.UserType;

                    int i = 0;

                    dest.AuthCounter.TotalCounterList = new V67.Device.UserAuth.Parameter.CTypeCounterCollection();
                    // The loop runs Count times, so an empty source list yields an empty
                    // destination list.
                    for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                    {
                        // A null local for each element gives every entry its own new counter
                        // object.
                        DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.AuthCounter.TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                    }

                    dest.AuthCounter.CopyCounterList = new V67.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.AuthCounter.CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                    }

                    dest.AuthCounter.PrintCounterList = new V67.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.AuthCounter.PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                    }

                    dest.AuthCounter.ScanFaxCounterList = new V67.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.AuthCounter.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                    }

                    dest.AuthCounter.TotalSizeCounterList = new V67.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.AuthCounter.TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                    }
                    // These refer-level values and the group list below are set only when the
                    // source has an AuthCounter.
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                //20件固定のCollectionに空オブジェクト
                    V67.Device.UserAuth.Parameter.CUserReferLicenceGroup oReferLicence = default(V67.Device.UserAuth.Parameter.CUserReferLicenceGroup);
                    // Group numbers are the loop counter as text, "1" through "20".
                    for (i = 1; i <= 20; i++)
                    {
                        oReferLicence = new V67.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                        oReferLicence.ReferGroupNo = i.ToString();
                        dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(oReferLicence);
                    }
            }

            // The V79 flag is mapped to its V67 equivalent so MoveCollection and later processing
            // see the older format's values.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            // EditFlag and this flag are copied whether or not the card and counter blocks ran.
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

        return dest;
    }

    /// <summary>
    /// Copies the setting fields one by one into dest and creates dest when the caller's reference
    /// is null; the ref parameter makes the caller's variable point at the new object. source must
    /// not be null, because reading its first field would throw NullReferenceException. Nested
    /// objects such as TotalPrint, FunctionLimit and BoxNumberLimit are written through dest's
    /// existing instances, not replaced.
    /// </summary>
    public static V67.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(V79.Device.UserAuth.Parameter.CAuthUserSetting source, ref V67.Device.UserAuth.Parameter.CAuthUserSetting dest, AppOption.CAppOption oAppOption)
    {
        if (dest == null)
        {
            dest = new V67.Device.UserAuth.Parameter.CAuthUserSetting();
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
                dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                // The three print-related limits go through the common conversion together with
                // the application option. EnableScan2 and EnableFaxSend2 below are copied
                // unchanged.
                dest.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitV79toV67forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
                dest.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitV79toV67forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
                dest.FunctionLimit.EnablePrintSend2 = CCommon.ConvertFunctionLimitV79toV67forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
        return dest;

    }

    /// <summary>
    /// Reuses dest when given and creates it otherwise, then copies the counter type and count.
    /// ConvertSizeCounter below follows the same pattern with the size code.
    /// </summary>
    public static V67.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V79.Device.UserAuth.Parameter.CTypeCounter source, ref V67.Device.UserAuth.Parameter.CTypeCounter dest)
    {
        if (dest == null)
        {
            dest = new V67.Device.UserAuth.Parameter.CTypeCounter();
        }
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
        return dest;

    }

    public static V67.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V79.Device.UserAuth.Parameter.CSizeCounter source, ref V67.Device.UserAuth.Parameter.CSizeCounter dest)
    {
        if (dest == null)
        {
            dest = new V67.Device.UserAuth.Parameter.CSizeCounter();
        }
            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;
        return dest;

    }
#endregion

}
}
