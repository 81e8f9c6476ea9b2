// Written from the V79toV65 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV65.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV719;
    using DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter;
    using Device = DRADEVIO.bt.psa.v4.DataObjectV719.Device;
    using static DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV65.Common.CCommon;

/// <summary>
/// Converts V719 authenticated-user data into V65 objects. CreateCollection builds a new list, and
/// MoveCollection overwrites flagged entries of an existing list. Both use ConvertItem, which
/// builds the user setting through ConvertAuthUserSetting and the counters through
/// ConvertTypeCounter and ConvertSizeCounter.
/// </summary>
public class CUser
{
#region public

    /// <summary>
    /// Returns a new collection with one converted entry per source user, in order, with no
    /// filtering by edit flag. A null user yields a null entry.
    /// </summary>
    public static CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
        CUserInfoCollection collection = new CUserInfoCollection();
        foreach (Device.UserAuth.CUserInfo userInfo in sourceList)
        {
            collection.Add(ConvertItem(userInfo, null, oAppOption));
        }
        return collection;
    }

    /// <summary>
    /// Returns the number of destination entries overwritten. This is 0 when intStartIndex is past
    /// the end or when no destination entry is flagged Appended or Modified.
    /// </summary>
    public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
        int[] intAddIndex = null;
        int cnt_AddIndex = 0;
        int cntUserInfo = 0;

            // Scanning only runs when intStartIndex is not past the last index. Otherwise nothing
            // is converted and 0 is returned.
            if (intStartIndex <= destList.Count - 1)
            {
                int i = default(int);
                // intStartIndex以降で追加されたアイテムのインデックスを取得
                for (i = intStartIndex; i <= destList.Count - 1; i++)
                {

                    // Only V65 Appended or Modified entries become targets. For example, with five
                    // entries, intStartIndex 2 and flags Appended, Registered, Modified at indices
                    // 2 to 4, intAddIndex becomes [2, 4].
                    switch (destList[i].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified:
                            System.Array.Resize(ref intAddIndex, cnt_AddIndex + 1);
                            intAddIndex[cnt_AddIndex] = i;
                            cnt_AddIndex += 1;
                        break;
                    }

                }

                // The source is scanned only when at least one target index was found, so
                // intAddIndex is never read while it is still null.
                if (cnt_AddIndex > 0) //データが追加された場合
                {
                    foreach (Device.UserAuth.CUserInfo userInfo in sourceList)
                    {
                        switch (userInfo.EditFlag)
                        {
                            case Device.Common.CEnumDefine.EEditFlag.Registered:
                            case Device.Common.CEnumDefine.EEditFlag.Modified:
                                // Pairing is by position. The nth source user flagged Unknown,
                                // NoChange or Update overwrites the nth destination entry recorded
                                // above. Qualifying source users beyond the recorded entries are
                                // not written. Source users with any other flag are skipped and
                                // use up no index.
                                if (cntUserInfo >= cnt_AddIndex) break;
                                // The break above exits only the switch, so later source users are
                                // still visited but not written. The converted values go into the
                                // existing entry, and the return value is discarded.
                                ConvertItem(userInfo, destList[intAddIndex[cntUserInfo]], oAppOption);
                                cntUserInfo += 1;
                            break;
                        }
                    }
                }

            }


        return cntUserInfo;
    }


    /// <summary>
    /// A null source returns null, and a null dest gets a new object. Parts of an existing dest
    /// that the source does not supply, such as UserAuthData for non-card users or AuthCounter when
    /// the source has none, keep their previous values.
    /// </summary>
    public static CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo source, CUserInfo dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {

        if (source == null)
        {
            return null;
        }

        if (dest == null)
        {
            dest = new CUserInfo();
        }


            // set Prop.
            DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
            // This replaces dest.AuthUserSetting with a new object. Any later write to
            // dest.AuthUserSetting, such as CardAuthData and the refer settings below, must come
            // after this line, or it would be lost.
            dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

            if (source.UserAuthData != null)
            {
                    // Only an exact "CardAuth" match is copied; for any other method
                    // dest.UserAuthData is left as it was. The values are written into the
                    // existing dest.UserAuthData, so that object must be present.
                    if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                    {
                        dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                        dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
                        dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                        dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
                        dest.UserAuthData.CardType = source.UserAuthData.CardType;
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                    }
            }

            // When the source has no counter, the counters, refer level and refer groups below are
            // all skipped.
            if (source.AuthCounter != null)
            {


                //###### 'Auth Counter設定
                dest.AuthCounter = new CAuthCounter();

                    dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                    dest.AuthCounter.UserType = source.AuthCounter.UserType;

                    int i = 0;

                    //カウンタリミットのトータルカウンタリストの作成
                    dest.AuthCounter.TotalCounterList = new CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                    {
                        // The ref local is reset to null for each element, so each converted
                        // counter is a new object.
                        DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                    }
                    //カウンタリミットのコピーカウンタリストの作成
                    dest.AuthCounter.CopyCounterList = new CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                    }
                    //カウンタリミットのプリントカウンタリストの作成
                    dest.AuthCounter.PrintCounterList = new CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                    }
                    //カウンタリミットのスキャンFAXカウンタリストの作成
                    dest.AuthCounter.ScanFaxCounterList = new CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                    }

                    //データサイズリミットのトータルサイズカウンタリストの作成
                    dest.AuthCounter.TotalSizeCounterList = new CSizeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                    }


                //Refer Level, LicenceGroup
                // Refer Level
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                    // The refer level is read from source.AuthUserSetting, not from the counter.
                    // It is still set only inside this branch, because ConvertAuthUserSetting does
                    // not carry ReferLicence.
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
                // LicenceGroup
                    CUserReferLicenceGroup referlicencegroup = default(CUserReferLicenceGroup);
                    for (i = 1; i <= 20; i++)
                    {
                        referlicencegroup = new CUserReferLicenceGroup();
                        referlicencegroup.ReferGroupNo = i.ToString();
                        dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(referlicencegroup);
                    }
            }

            // CCommon.GetEditFlag maps the V719 flag to V65. It is reached through the using
            // static import.
            dest.EditFlag = GetEditFlag(source.EditFlag);
            // This is copied even when the source has no AuthCounter.
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


        return dest;

    }

    /// <summary>
    /// Creates dest when it is null and returns it through ref. source is not null-checked. Nested
    /// parts such as TotalPrint, FunctionLimit and BoxNumberLimit are written in place and must
    /// already exist on dest.
    /// </summary>
    public static CAuthUserSetting ConvertAuthUserSetting(Device.UserAuth.Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {

        if (dest == null)
        {
            dest = new CAuthUserSetting();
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
            // For ColorSend only IsSend is carried. The V65 boolean function flags that follow map
            // one to one.
            dest.ColorSend.IsSend = source.ColorSend.IsSend;

            //Function Limit Const
                //V65仕様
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

                //V74独自項目
                dest.FunctionLimit.EnableCopy2 = ConvertFunctionLimitV719toV65forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
                // Copy, print and print-send limits go through the CCommon helper, which receives
                // the app option. Unlike CTrack, no monochrome flag reaches this class.
                dest.FunctionLimit.EnablePrint2 = ConvertFunctionLimitV719toV65forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
                dest.FunctionLimit.EnablePrintSend2 = ConvertFunctionLimitV719toV65forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
                // Scan and fax-send limits are copied without conversion.
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
            //Box Number Limit Const
                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                // All four box-number limit fields are copied unchanged.
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

        return dest;

    }


    /// <summary>
    /// Creates dest when it is null and copies the counter type and count. A null source throws on
    /// the first read.
    /// </summary>
    public static CTypeCounter ConvertTypeCounter(Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
    {

        if (dest == null)
        {
            dest = new CTypeCounter();
        }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

        return dest;

    }

    /// <summary>
    /// Creates dest when it is null and copies the size code and count. A null source throws on the
    /// first read.
    /// </summary>
    public static CSizeCounter ConvertSizeCounter(Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
    {

        if (dest == null)
        {
            dest = new CSizeCounter();
        }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        return dest;

    }
#endregion
}
}
