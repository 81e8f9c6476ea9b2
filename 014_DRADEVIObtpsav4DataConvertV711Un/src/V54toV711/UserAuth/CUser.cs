
/*
 * Converts V54 user-authentication records into V711 ones, either into a new collection or by
 * overwriting chosen entries of an existing one. CreateCollection and MoveCollection both go
 * through ConvertItem, which builds or fills a V711 user. ConvertItem replaces the user's
 * authentication setting through ConvertAuthUserSetting and rebuilds its counters through
 * ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is passed down each level but
 * changes only how three function-limit values are copied. No state is kept between calls; every
 * method works only on its arguments.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V54toV711.UserAuth
{
    using DF = DRADEVIO.bt.psa.v4.DataObjectV54.Device;
    using comConv = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V54toV711.Common;
    using DT = DRADEVIO.bt.psa.v4.DataObjectV711.Device;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;

/// <summary>
/// Converts user-authentication records from V54 device objects (DF) into V711 device objects (DT).
/// </summary>
public class CUser
{


    /// <summary>
    /// Builds a new collection with one converted user per source entry, in source order, each
    /// converted into a fresh object. A null entry in the source yields a null entry in the result,
    /// and an empty source yields an empty collection.
    /// </summary>
    public static DT.UserAuth.CUserInfoCollection CreateCollection(DF.UserAuth.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {
        DT.UserAuth.CUserInfoCollection retData = new DT.UserAuth.CUserInfoCollection();
        foreach (DF.UserAuth.CUserInfo item in sourceList)
        {
            retData.Add(ConvertItem(item, null, oAppOption, IsMonochrome));
        }

        return retData;
    }

    /// <summary>
    /// Overwrites existing destination users in place instead of adding new ones, and returns how
    /// many were written. Destination slots from intStartIndex onward whose flag is Appended or
    /// Modified are gathered first, and qualifying source users then fill them in order. Example:
    /// start 2 with flags Appended, Deleted, Modified at indexes 2, 3 and 4 gives slots 2 and 4;
    /// with three Registered source users, the first two are written there and 2 is returned.
    /// </summary>
    public static int MoveCollection(DF.UserAuth.CUserInfoCollection sourceList, ref DT.UserAuth.CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {
        int[] intIndex = null;
        int ArrayCount = 0;
        int SourceCount = 0;
            // A start index past the last entry skips all work and returns 0, and an empty
            // destination does the same for a start of 0 or more.
            if (intStartIndex <= destList.Count - 1)
            {
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // Array.Resize on the initial null creates the first one-element
                            // array, then grows it by one element per matching slot.
                            System.Array.Resize(ref intIndex, ArrayCount + 1);
                            intIndex[ArrayCount] = i;
                            ArrayCount += 1;
                        break;
                    }
                }

                // Without any matching slot the source is not read at all.
                if (ArrayCount > 0)
                {
                    foreach (DF.UserAuth.CUserInfo Item in sourceList)
                    {
                        // Source users qualify when Appended, Modified or Registered; users with
                        // any other flag are skipped and use no slot.
                        switch (Item.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered:
                                // This break leaves only the switch, so once every slot is filled
                                // the loop keeps running but converts nothing more.
                                if (SourceCount >= ArrayCount) break;
                                // The existing destination object is passed in and filled in
                                // place; the returned reference is not needed because the slot
                                // already holds that object.
                                ConvertItem(Item, destList[intIndex[SourceCount]], oAppOption, IsMonochrome);
                                SourceCount += 1;
                            break;
                        }
                    }
                }
            }

        return SourceCount;
    }

    /// <summary>
    /// Fills dest, or a new user when dest is null, from source and returns it; a null source
    /// returns null without touching dest. Fields of dest not written here keep their earlier
    /// values, for example UserAuthData when the source method is not card-based.
    /// </summary>
    public static DT.UserAuth.CUserInfo ConvertItem(DF.UserAuth.CUserInfo source, DT.UserAuth.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {
        if (source == null) { return null; }

        if (dest == null)
        {
            dest = new DT.UserAuth.CUserInfo();
        }

        // AuthUserSetting is always replaced by a new object from ConvertAuthUserSetting, so any
        // setting already on a reused destination is dropped.
            //----------------------------------
            // 認証ユーザー設定
            //----------------------------------
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
            // Passing a null reference makes ConvertAuthUserSetting always create the setting, so
            // the card data and refer-level writes below land on this new object.
            dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);

            //----------------------------------
            // 認証ユーザーデータ
            //----------------------------------
            if (source.UserAuthData != null)
            {
                    // User data is copied only for the exact string "CardAuth"; any other method,
                    // including a different letter case, leaves dest.UserAuthData as it was.
                    if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                    {
                        dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                        dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                        dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                        dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                        dest.UserAuthData.CardType = source.UserAuthData.CardType;
                        // The card data is read from the source's setting and written onto the
                        // setting created above, so this line must follow the
                        // ConvertAuthUserSetting call.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                    }
            }

            //----------------------------------
            // 認証ユーザーカウンター
            //----------------------------------
            if (source.AuthCounter != null)
            {
                // A new counter object replaces any counter already on dest, and each of the five
                // lists below is rebuilt from scratch, so counters are never merged with earlier
                // values.
                dest.AuthCounter = new DT.UserAuth.Parameter.CAuthCounter();
                    dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                    dest.AuthCounter.UserType = source.AuthCounter.UserType;

                    int intCounter = 0;
                    dest.AuthCounter.TotalCounterList = new DT.UserAuth.Parameter.CTypeCounterCollection();
                    // The same index variable serves all five loops; each loop restarts at 0 and
                    // runs to Count - 1, so an empty source list yields an empty destination list.
                    for (intCounter = 0; intCounter <= source.AuthCounter.TotalCounterList.Count - 1; intCounter++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        // A null reference makes ConvertTypeCounter create a fresh counter for
                        // each entry.
                        dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intCounter], ref refNull2));
                    }

                    dest.AuthCounter.CopyCounterList = new DT.UserAuth.Parameter.CTypeCounterCollection();
                    for (intCounter = 0; intCounter <= source.AuthCounter.CopyCounterList.Count - 1; intCounter++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intCounter], ref refNull3));
                    }

                    dest.AuthCounter.PrintCounterList = new DT.UserAuth.Parameter.CTypeCounterCollection();
                    for (intCounter = 0; intCounter <= source.AuthCounter.PrintCounterList.Count - 1; intCounter++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intCounter], ref refNull4));
                    }

                    dest.AuthCounter.ScanFaxCounterList = new DT.UserAuth.Parameter.CTypeCounterCollection();
                    for (intCounter = 0; intCounter <= source.AuthCounter.ScanFaxCounterList.Count - 1; intCounter++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intCounter], ref refNull5));
                    }

                    dest.AuthCounter.TotalSizeCounterList = new DT.UserAuth.Parameter.CSizeCounterCollection();
                    for (intCounter = 0; intCounter <= source.AuthCounter.TotalSizeCounterList.Count - 1; intCounter++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        // Size counters go through ConvertSizeCounter, which carries a size code
                        // instead of a counter type.
                        dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intCounter], ref refNull6));
                    }

                //----------------------------------
                //   利用レベル
                //----------------------------------
                    // This block sits inside the AuthCounter check, so the refer level and group
                    // list are set only when source.AuthCounter exists.
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                //----------------------------------
                //   グループ利用レベル
                //----------------------------------
                    // Appends 20 groups numbered "1" to "20" with default settings. The list is
                    // not cleared first, so entries already present remain.
                    for (int Index = 1; Index <= 20; Index++)
                    {
                        DT.UserAuth.Parameter.CUserReferLicenceGroup referGroupLicense = new DT.UserAuth.Parameter.CUserReferLicenceGroup();
                        referGroupLicense.ReferGroupNo = Index.ToString();

                        dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(referGroupLicense);
                    }

            }

            // Maps the V54 edit flag onto the V711 enum through the shared helper.
            dest.EditFlag = comConv.CCommon.GetEditFlag(source.EditFlag);
            // Copied whether or not the source had an authentication counter.
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;



        return dest;

    }

    /// <summary>
    /// Copies the V54 setting onto dest, creating it when null, and hands the object back both
    /// through the ref parameter and as the return value. Nested parts such as TotalPrint,
    /// FunctionLimit and BoxNumberLimit are written into the objects dest already holds rather than
    /// replaced.
    /// </summary>
    public static DT.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DF.UserAuth.Parameter.CAuthUserSetting source, ref DT.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
    {

        if (dest == null)
        {
            dest = new DT.UserAuth.Parameter.CAuthUserSetting();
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

                // For colour devices the three values are copied unchanged. For monochrome devices
                // a "BlackOnly" value becomes "All" and any other value is copied unchanged.
                // Example: with IsMonochrome true, an EnableCopy2 of "BlackOnly" is written as
                // "All"; with false it stays "BlackOnly".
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

                // Scan and fax-send values are copied unchanged whatever IsMonochrome is.
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

        return dest;
    }

    /// <summary>
    /// Copies the counter type and count onto dest, creating it when null; a non-null dest is
    /// reused and its other fields are kept.
    /// </summary>
    public static DT.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DF.UserAuth.Parameter.CTypeCounter source, ref DT.UserAuth.Parameter.CTypeCounter dest)
    {
        if (dest == null)
        {
            dest = new DT.UserAuth.Parameter.CTypeCounter();
        }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;


        return dest;
    }

    /// <summary>
    /// Follows the same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
    /// </summary>
    public static DT.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DF.UserAuth.Parameter.CSizeCounter source, ref DT.UserAuth.Parameter.CSizeCounter dest)
    {
        if (dest == null)
        {
            dest = new DT.UserAuth.Parameter.CSizeCounter();
        }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        return dest;
    }

}
}
