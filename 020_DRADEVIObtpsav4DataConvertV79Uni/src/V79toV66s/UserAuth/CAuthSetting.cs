


/*
 * Converts a V79 user-authentication settings object into its V66s form, mostly by copying each
 * field across. ConvertItem works through the sections in order: common mode, auth mode with its
 * server settings, track mode, then the public user. It calls ConvertList once per Active
 * Directory domain entry. A few values are rewritten on the way: the auth type, the server
 * function flags (set from string permission levels), and a "UserSelect" track type. The nested
 * objects of dest are read and written without being created here, so they must already exist on
 * dest.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV66s.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV66s.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV79;
    using DRADEVIO.bt.psa.v4.DataObjectV66s;

/// <summary>
/// Holds only static converters and keeps no state between calls, so calls need no set order.
/// </summary>
public class CAuthSetting
{
    /// <summary>
    /// Fills dest in place, creating it when it is Nothing, and returns it. IsNeedTrack decides how
    /// a "UserSelect" track type is mapped. source and all nested settings must not be Nothing.
    /// </summary>
    public static DataObjectV66s.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV79.Device.UserAuth.CAuthSetting source, ref DataObjectV66s.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
    {
        // Shared loop counter, used only by the domain list loop below.
        int Index = 0;

        // Because dest is ByRef, a new object made here also replaces the caller's Nothing
        // variable. For example, a caller passing Nothing gets the filled object both in its
        // variable and as the return value.
        if (dest == null)
        {
            dest = new DataObjectV66s.Device.UserAuth.CAuthSetting();
        }
            //CommonMode
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                // These no-auth flags are copied as they are, with no check against AuthType.
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

            //AuthMode
                //V4.6ではDeviceAndExtServerが仕様から消えた
                //V4.7以降、DeviceAndServerも消えた
                if (source.AuthMode.AuthType == "DeviceAndServer")
                {
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                } //v4.6で廃止
                else if (source.AuthMode.AuthType == "DeviceAndExtServer") //v4.6で廃止
                {
                    // Only "DeviceAndExtServer" is rewritten, to "Device". Every other value,
                    // "DeviceAndServer" included, passes through unchanged.
                    dest.AuthMode.AuthType = "Device";
                }
                else
                {
                    // For example, "Device" is copied as "Device". A source of
                    // "DeviceAndExtServer" also ends up as "Device" through the branch above.
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }

                //認証リスト
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;

                //名前入力設定
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;

                //登録されていないユーザーを公開ユーザとして扱う
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;

                //管理者として登録
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                //サーバー認証
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    // Server settings are written into dest's existing ServerSetting object, not a
                    // new one, so dest fields this block does not set keep their old values.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;

                    // The default domain is copied as a plain value and is not checked against the
                    // rebuilt domain list.
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                    // The domain list is rebuilt on every call, replacing any list dest held.
                    // Source order is kept, and the source list must not be Nothing.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                    // Index runs from 0 to Count - 1. For example, a Count of 3 converts entries
                    // 0, 1 and 2, and an empty source list leaves dest with a new empty list.
                    for (Index = 0; Index <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; Index++)
                    {
                        // ConvertList makes a new entry each time, so dest's list shares no entry
                        // objects with source.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[Index]));
                    }

                    //ファンクション  Server
                        // These booleans are copied first. The block below then overwrites
                        // IsEnablePrint, IsEnableScan, IsEnablePrintSend, IsEnableCopy and
                        // IsEnableFaxSend from the string fields, so only the other flags keep
                        // these copied values.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        // Each boolean here pairs with a source boolean of the same name. For the
                        // five flags overwritten below, the value copied here is always lost.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        // Copied with the V4.2 flags below. None of these have a string
                        // counterpart in the next block.
                        dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                        //V4.2
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;

                    //ファンクション  Server
                        // Any value other than exactly "Off", including Nothing or an empty
                        // string, turns the function on. For example, "BlackOnly" gives True.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                        {
                            // "Off" gives False whatever the source boolean IsEnablePrint held.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                        }

                        // For example, EnablePrintSend2 = "All" gives IsEnablePrintSend True, even
                        // if the source IsEnablePrintSend was False.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                        }

                        // The == test is ordinal and case-sensitive, so "off" or "OFF" gives True
                        // here.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                        }

                        // The check reads EnableScan2, which feeds IsEnableScan. The order of
                        // these blocks does not matter, because each one writes a different flag.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                        }

                        // Fax send follows the same rule, and it is the last of the five
                        // string-to-boolean mappings.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                        }


            //Trackmode
            //トラック認証の適用範囲は、V4.4以降の場合、印刷のみとする。
            //V4.4PSAでUserSelectは廃止。変換が必要
            //V4.5PSAでUserSelectは復活、変換不要
                // The value is copied before the check, so the check reads the copied value.
                dest.TrackMode.TrackType = source.TrackMode.TrackType;
                if (dest.TrackMode.TrackType == "UserSelect")
                {
                    //適用範囲をすべてにして出力する場合と、なしにして出力する場合がある
                    if (IsNeedTrack)
                    {
                        // Only "UserSelect" is replaced, with "OnWithUserAuthentication" when
                        // IsNeedTrack is True and "None" otherwise. Other track types pass through
                        // unchanged.
                        dest.TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        dest.TrackMode.TrackType = "None";
                    }
                }

            //公開ユーザー
                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                // From here on, the public user settings are copied field by field into dest's
                // existing PublicUserSetting, with no rewriting.
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                // The password and its overwrite flag are copied exactly as the source holds them.
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                // Unlike TrackMode.TrackType above, TargetTrackType gets no "UserSelect" rewrite,
                // so a "UserSelect" here reaches dest unchanged.
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                    // Total, black-and-white and colour print limits are copied value by value
                    // into dest's existing nested objects.
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                // Only IsSend is carried over for ColorSend.
                dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                //ファンクション Public
                    dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                    // Unlike the server section, the public user's Enable values are copied
                    // directly from fields of the same name, with no conversion to booleans.
                    dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

                    //公開ユーザーV4.2
                    dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                    // The V4.2 public user flags are plain copies, the same as the matching server
                    // flags above.
                    dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                    dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;

        // Returns the same object the caller's dest variable now refers to.
        return dest;
    }

    /// <summary>
    /// Converts a single domain entry, not a list, and returns a new object on every call.
    /// </summary>
    public static DataObjectV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {
        // A new object on every call means changing a converted entry never touches the source
        // entry.
        DataObjectV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new DataObjectV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
        // Index comes from the source entry, not from the entry's position in the list the caller
        // builds.
        dest.Index = source.Index;
        dest.Entry = source.Entry;
        dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
        return dest;
    }
}
}
