
/*
 * Converts a V70 authentication setting into a V79 CAuthSetting by copying values field by field
 * into a supplied or newly built destination. ConvertItem works through the source in fixed
 * groups: common mode, auth mode with its server setting and domain list, the server function
 * limits, track mode, and the public user setting. ConvertList builds one domain entry per call
 * for the domain loop. Two groups depend on order: the server function-limit flags are copied
 * directly and then partly overwritten from string values, and the track type is copied before it
 * is remapped. The source and every nested object it reaches are read without null checks, so all
 * of them must be present.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V70toV79.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV79;
    using Device = DRADEVIO.bt.psa.v4.DataObjectV79.Device;

/// <summary>
/// Converts the authentication, account-tracking and public user settings from the V70 model to the
/// V74 model.
/// </summary>
public class CAuthSetting
{
    /// <summary>
    /// 変換を行う(既存オブジェクトしようの場合)
    /// </summary>
    /// <param name="source">変換元オブジェクト</param>
    /// <param name="dest">変換先オブジェクト</param>
    /// <returns></returns>
    /// <remarks></remarks>
    public static Device.UserAuth.CAuthSetting ConvertItem(DataObjectV70.Device.UserAuth.CAuthSetting source, ref Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
    {

        // Used only as the index of the domain-list loop, running from 0 to the source list's
        // Count - 1.
        int ci = 0;

        // When dest is Nothing, a new object is created and returned through the ByRef parameter.
        // Otherwise members not assigned below keep their current values.
        if (dest == null)
        {
            // Every write below goes straight into nested members such as CommonMode,
            // AuthMode.ServerSetting.FunctionLimit, TrackMode and PublicUserSetting without
            // creating them, so those members must already exist on dest, whether it is passed in
            // or built here.
            dest = new Device.UserAuth.CAuthSetting();
        }

                ((Device.UserAuth.CAuthSetting)(dest)).CommonMode.LimitAction = source.CommonMode.LimitAction;
                ((Device.UserAuth.CAuthSetting)(dest)).CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                ((Device.UserAuth.CAuthSetting)(dest)).CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                // "DeviceAndServer" is not carried over; the source's DefaultAuthType is written
                // in its place. Any other auth type is copied unchanged.
                if (source.AuthMode.AuthType == "DeviceAndServer")
                {
                    ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                }
                else
                {
                    ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.AuthType = source.AuthMode.AuthType;
                }
                ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.IsListOn = source.AuthMode.IsListOn;
                ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                //サーバー設定
                    ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                    //コレクションのコンバート
                    ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                    // The domain list is rebuilt from scratch in source order, so entries already
                    // in dest are dropped. An empty source list gives an empty list.
                    for (ci = 0; ci <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; ci++)
                    {
                        ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[ci]));
                    }

                    //機能制限
                        ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                        ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                        ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                        ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                        ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                        ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                        ((Device.UserAuth.CAuthSetting)(dest)).AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;

                        // This block must stay after the direct copies above, because it
                        // overwrites the print, print-send, copy, scan and fax-send flags using
                        // the "2" string values. Only exactly "Off" gives False. Any other value
                        // gives True, including Nothing, which VB compares as an empty string. The
                        // inner With points at the source, so dest is spelled out in full.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // Only an exact, case-sensitive "Off" reaches this line, because
                                // C# string equality is ordinal, so "off" or "OFF" take the else
                                // branch instead. The False written here replaces the
                                // IsEnablePrint value copied from the source a few lines earlier.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                // For example, a source with IsEnablePrint False and EnablePrint2
                                // "On" ends here as True, so for this flag the string value always
                                // wins over the direct copy. A null EnablePrint2 also lands here,
                                // because null is not equal to "Off".
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }

                            // Print-send follows the same rule as print: EnablePrintSend2 alone
                            // decides IsEnablePrintSend, and the earlier direct copy never
                            // survives.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                            {
                                // For example, EnablePrintSend2 "Off" with a source
                                // IsEnablePrintSend of True ends as False.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                // Any value other than exactly "Off", an empty string included,
                                // enables print-send.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                            }

                            // Copy follows the same rule, driven by EnableCopy2.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                            {
                                // For example, EnableCopy2 "Off" disables copy even when the
                                // source's IsEnableCopy was True.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                // Values such as "BlackOnly" and "All" both differ from "Off", so
                                // both enable copy here, and IsEnableCopy keeps no difference
                                // between them.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                            }

                            // Scan follows the same rule, driven by EnableScan2.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                            {
                                // For example, EnableScan2 "Off" with a source IsEnableScan of
                                // True ends as False.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                // A null or empty EnableScan2 still enables scan, because neither
                                // equals "Off".
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }

                            // Fax send is the last flag rewritten this way. IsEnableBox,
                            // IsEnableScanToUsb, EnableAddressManualInput, IsEnableAuthDevice and
                            // the other flags copied above have no string counterpart here, so
                            // they keep their direct copies.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                // For example, EnableFaxSend2 "Off" disables fax send whatever the
                                // source's IsEnableFaxSend held.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                // Any EnableFaxSend2 other than exactly "Off" enables fax send.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }

            // TrackType is copied first, and only "UserSelect" is then replaced. It becomes
            // "OnWithUserAuthentication" when IsNeedTrack is True, and "None" otherwise. Every
            // other track type passes through unchanged.
                ((Device.UserAuth.CAuthSetting)(dest)).TrackMode.TrackType = source.TrackMode.TrackType;
                // The test reads dest after the copy on the line above, so it sees the source's
                // value. The match is exact and case-sensitive, so "userselect" written in another
                // case is not remapped.
                if (((Device.UserAuth.CAuthSetting)(dest)).TrackMode.TrackType == "UserSelect")
                {
                    // Comparing with true is the same as testing IsNeedTrack directly. For
                    // example, with source "UserSelect" and IsNeedTrack False, the copy first
                    // writes "UserSelect", this test fails, and the else branch overwrites it with
                    // "None".
                    if (IsNeedTrack == true)
                    {
                        ((Device.UserAuth.CAuthSetting)(dest)).TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        ((Device.UserAuth.CAuthSetting)(dest)).TrackMode.TrackType = "None";
                    }
                }

            // The public user's identity, track and limit values are copied as stored, password
            // included.
                ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.Address = source.PublicUserSetting.Address;
                ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.Password = source.PublicUserSetting.Password;
                ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                    ((Device.UserAuth.CAuthSetting)(dest)).PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;

        // The returned object is the same one held in the ByRef dest, so callers may use either.
        // Members not written above keep what a supplied dest already held, while the domain list
        // is always a new collection holding only the converted source entries.
        return dest;

    }

    /// <summary>
    /// メンバー数分のコレクションの変換を行う
    /// </summary>
    /// <param name="source">変換元オブジェクト</param>
    /// <returns></returns>
    /// <remarks></remarks>
    public static Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {
        // Builds a new domain entry on every call, copying Index, Entry and the domain name.
        Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();

        // Index is taken from the source entry and not recomputed, while the caller's loop adds
        // entries in source order. The list position and Index therefore agree in dest only if
        // they agreed in the source.
        dest.Index = source.Index;
        // Entry is copied unchanged, with no mapping between the V70 and V79 models.
        dest.Entry = source.Entry;
        // The domain name is copied as stored, and empty or null values pass through untouched.
        dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

        // Each call returns a distinct new object, so two source entries never share one dest
        // entry, and source itself must not be null because its members are read directly.
        return dest;
    }

}
}
