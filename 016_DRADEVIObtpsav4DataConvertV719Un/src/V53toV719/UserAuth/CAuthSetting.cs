// Written from the V53toV79 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V53toV719.UserAuth
{
    using System;

/// <summary>
/// Converts V53 authentication settings: common mode, auth mode with server settings, track mode
/// and the public user.
/// </summary>
public class CAuthSetting
{

#region Convert
    /// <summary>
    /// Convert method
    /// </summary>
    /// <param name="source"></param>
    /// <param name="dest"></param>
    /// <returns>V4用のDeviceSettingAuthオブジェクト</returns>
    /// <remarks>2012.08.31</remarks>
    public static DataObjectV719.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV53.Device.UserAuth.CAuthSetting source, ref DataObjectV719.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
    {
        // Shared loop index for the domain list below, declared here at method scope.
        int i = 0;
        // As in the other converters, dest is ByRef and is created when Nothing. source and all of
        // its nested objects must not be Nothing.
        if (dest == null)
        {
            // The nested groups (CommonMode, AuthMode and its ServerSetting and FunctionLimit,
            // TrackMode, PublicUserSetting and its parts) are written through without checks, so
            // they must already exist on dest, whether dest was passed in or created here.
            dest = new DataObjectV719.Device.UserAuth.CAuthSetting();
        }


                // The common mode settings are copied one to one, with no translation of
                // LimitAction.
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

            // The combined "DeviceAndServer" type is replaced by the stored default type, and any
            // other value passes through. The match is on the exact string.
                // 認証方式
                // ※本来は統合されていなければならないが、データが格納されるタイミングが異なるため、
                //   この位置で吸収し格納する
                if (source.AuthMode.AuthType == "DeviceAndServer")
                {
                    // For example, AuthType "DeviceAndServer" with DefaultAuthType "X" stores "X";
                    // AuthType "X" stores "X" directly, and DefaultAuthType is then ignored.
                    dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                }
                else
                {
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }
                // These flags are copied whichever branch chose the auth type.
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                //ServerSetting
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    // Server fields are copied as plain values; ServerType is not translated and
                    // the domain strings are not checked against one another.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    // The default domain is copied as is and is not matched against the domain
                    // list rebuilt below.
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;


                    //ActiveDirectoryDomainInfoList
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                    // A new list replaces dest's list, and each domain entry is converted in
                    // source order.
                    for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                    {
                        // With an empty source list the bound is Count - 1 = -1, so the loop does
                        // not run and dest ends with an empty list; each element goes through
                        // ConvertList, which builds a new object.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                    }

                    //FunctionLimit
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        // IsEnableScan here and the other four "2"-backed flags are only
                        // provisional, since the block further down assigns them again.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        // IsEnableBox through IsEnableWebBrowser have no "2" counterpart in this
                        // method, so these plain copies are their final values.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;

                        // This block runs after the plain copies above and overwrites
                        // IsEnablePrint, IsEnablePrintSend, IsEnableCopy, IsEnableScan and
                        // IsEnableFaxSend, so the "2" strings decide these five. Only the exact
                        // value "Off" disables; any other value, including Nothing, enables.
                        // Moving this block above the copies would change the result.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // For example, IsEnablePrint true in the source with EnablePrint2
                                // "Off" ends as false; IsEnablePrint false with EnablePrint2 "All"
                                // ends as true.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }
                            // Same rule for print-send: only the exact string "Off" gives false.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                            }
                            // Same rule for copy.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                            }
                            // Same rule for scan; this replaces the value copied from IsEnableScan
                            // above.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }
                            // Same rule for fax send, the last of the five overwritten flags.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }




                // ユーザ選択時、トラック情報はこいつでもっているためこちらに取り込む
                // その後、DeviceDataに戻るタイミングで再度取り込む
                dest.TrackMode.TrackType = source.TrackMode.TrackType;
                // Only "UserSelect" is rewritten: to "OnWithUserAuthentication" when IsNeedTrack
                // is True, and to "None" otherwise. Every other track type is kept as read.
                if (dest.TrackMode.TrackType == "UserSelect")
                {
                    // The test reads dest after the copy above, so it sees the source track type;
                    // IsNeedTrack only matters for "UserSelect".
                    if (IsNeedTrack == true)
                    {
                        dest.TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        dest.TrackMode.TrackType = "None";
                    }
                }

                // The public user's identity fields are copied as stored.
                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                // The public user password and its overwrite flag are copied as stored.
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                // The public user's own track fields are copied unchanged and are not adjusted
                // when the track type was rewritten above.
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                // IconID is copied as stored.
                dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                //*TotalPrint部分
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    // Limit and IsLimitOn are copied independently, so a stored limit is kept even
                    // while its switch is off.
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                //*BwPrint部分
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    // Black and white print settings are copied one to one.
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                //*ColorPrint部分
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    // This converter takes no monochrome flag, so colour print limits pass through
                    // unchanged here, unlike in the track and user converters.
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                //*ColorSend部分
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                //*FunctionLimit部分
                    // These five limits are read from the server-side FunctionLimit under
                    // AuthMode, not from PublicUserSetting. The remaining flags below come from
                    // PublicUserSetting.
                    dest.PublicUserSetting.FunctionLimit.EnablePrint = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint;
                    // These read the plain string fields, not the "2" variants that drive the
                    // server flags above, and no "Off" mapping is applied; the strings pass
                    // through as stored.
                    dest.PublicUserSetting.FunctionLimit.EnableScan = source.AuthMode.ServerSetting.FunctionLimit.EnableScan;
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.EnableCopy = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy;
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend;

                    // From here on the public user's own function limit is the source again.
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                    dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                    // Web browser permission is the last public user flag copied.
                    dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;


        // The same object is also left in the ByRef dest, so callers see the result either way.
        return dest;
    }

    /// <summary>
    /// Builds a new V719 domain entry from three fields of one source entry, which must not be
    /// Nothing since it is read without a check.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {
        // Index is carried over so each entry keeps its slot in the V74 list.
        return new DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() { Index = source.Index, Entry = source.Entry, ActiveDirectoryDomain = source.ActiveDirectoryDomain };

    }

#endregion

}
}
