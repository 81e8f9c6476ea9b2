
/*
 * Converts a V711-model user authentication setting into a V61-model one, mostly by copying each
 * property across one at a time. ConvertItem fills either a dest passed in by the caller or a new
 * one. It works in this order: common mode, auth mode with its server setting, track mode, then
 * public user setting. It calls ConvertList once per Active Directory domain entry. Three kinds of
 * value are not plainly copied: AuthType, the five server-side function limits decided by "Off"
 * strings, and a UserSelect track type resolved through IsNeedTrack.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV61.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter;
    using SrcClass = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting;
    using SrcParam = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;
    using DestClass = DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CAuthSetting;
    using DestParam = DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common;
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV61.Common;
    using static System.Reflection.MemberInfo;

/// <summary>
/// Converts V6.9 user authentication settings into the V6.1 model.
/// </summary>
public class CAuthSetting
{

    /// <summary>
    /// When dest is Nothing a new one is created and returned through the ByRef argument as well.
    /// IsNeedTrack matters only when the track type is UserSelect.
    /// </summary>
    public static DestClass ConvertItem(SrcClass source, ref DestClass dest, bool IsNeedTrack)
    {
        // i is only used as the index of the domain-list loop further down.
        int i = 0;

        // When dest is not null, it is updated in place. Any property this method never assigns
        // keeps whatever the caller's object already held.
        if (dest == null)
        {
            dest = new DestClass();
        }

                // The three CommonMode values are copied with no mapping and do not depend on
                // anything set later.
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                // Only DeviceAndExtServer is remapped, to Device. Every other value, including
                // DeviceAndServer, is copied unchanged.
                if (source.AuthMode.AuthType == "DeviceAndServer")
                {
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }
                else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                {
                    // For example, a source AuthType of DeviceAndExtServer leaves dest holding
                    // Device, so the output can no longer be told apart from a source that was
                    // plain Device.
                    dest.AuthMode.AuthType = "Device";
                }
                else
                {
                    // String == compares ordinally and is case-sensitive, so a value such as
                    // "deviceandextserver" or null lands here and is copied unchanged.
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }
                // These AuthMode flags are copied the same way whichever AuthType branch ran
                // above.
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                    // Server settings are copied whatever AuthType turned out to be, so a Device
                    // auth type still carries the source's server values.
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    // DefaultActiveDirectoryDomain is copied as a plain value and is not checked
                    // against the domain list rebuilt below.
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                    // The domain list is always rebuilt from scratch in source order; earlier
                    // entries in dest are discarded.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();
                    // The loop runs from 0 to Count - 1. With Count 3 it visits indices 0, 1 and
                    // 2. With an empty source list the test 0 <= -1 fails at once and dest keeps
                    // its new empty list.
                    for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                    {
                        // Each entry passes through ConvertList, which builds a new V61 object, so
                        // the dest list never holds the source's entry objects.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                    }
                        // Of the fourteen booleans copied here, only the nine not named in the
                        // string checks below keep the source value in the result.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        // EnableAddressManualInput is assigned directly from the source like the
                        // booleans around it, with no conversion.
                        dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;
                        // These string settings overwrite the five booleans copied just above, so
                        // they must run after those copies. Any value other than "Off" enables the
                        // function.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // dest is named explicitly here because the inner With now refers
                                // to the source.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                // Only the exact string "Off" disables. For example, EnablePrint2
                                // of "T", "F", an empty string or null all give IsEnablePrint =
                                // true.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }
                            // The same rule applies to print-send: the source's IsEnablePrintSend
                            // boolean copied earlier is discarded in favour of EnablePrintSend2.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                            }
                            // Copy follows the same "Off" rule, taking its value from EnableCopy2
                            // rather than from the boolean copied above.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                            }
                            // The scan check is placed after copy here, unlike in the boolean
                            // copies, but the order has no effect because each check writes a
                            // different property.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }
                            // After this last check, none of the five overwritten booleans carries
                            // its copied source value any more. Each reflects only its string
                            // setting.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }

                // TrackType is first copied as it is and then inspected on dest. For example,
                // "None" stays "None", while "UserSelect" is replaced by the block below.
                dest.TrackMode.TrackType = source.TrackMode.TrackType;
                //【PSを使う場合】トラック機能を[UserSelect]とした場合
                if (dest.TrackMode.TrackType == "UserSelect")
                {
                    // UserSelect never reaches the output. It becomes OnWithUserAuthentication
                    // when tracking is needed, otherwise None.
                    if (IsNeedTrack == true)
                    {
                        //トラック機能を利用する
                        dest.TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        //トラック機能を利用しない
                        dest.TrackMode.TrackType = "None";
                    }
                }

                // The public user's identity fields, including Password and OverWritePassword, are
                // copied unchanged with no check or mapping.
                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                // IconID is the last plain public-user value. The lines that follow write into
                // nested objects instead of onto PublicUserSetting itself.
                dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                // TotalPrint, BwPrint, ColorPrint and ColorSend are written into sub-objects that
                // dest must already hold.
                dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                // Limit and IsLimitOn are copied independently, so a limit value is carried over
                // even when its IsLimitOn is false.
                dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                // Only IsSend is copied for ColorSend. Any other property of that object keeps
                // dest's existing or default value.
                dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                // 機能別制限設定値
                    dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                    // Unlike the server-setting block above, no "Off" mapping is applied to the
                    // public user's limits. EnablePrint, EnableScan, EnablePrintSend, EnableCopy
                    // and EnableFaxSend are all copied as they are.
                    dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                    // The rest of these limits are straight boolean copies with the same names in
                    // both models.
                    dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                    dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                    dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;

        // The returned object is the same one left in the ref argument. A caller that passed its
        // own dest gets that instance back, now filled.
        return dest;
    }

    /// <summary>
    /// Converts a single domain entry, not a list, copying Index, Entry and the domain name into a
    /// new object.
    /// </summary>
    public static DestParam.CActiveDirectoryDomainInfo ConvertList(SrcParam.CActiveDirectoryDomainInfo source)
    {
        // A new object is created on every call, so the domain entries in the two models are never
        // shared.
        DestParam.CActiveDirectoryDomainInfo dest = new DestParam.CActiveDirectoryDomainInfo();

            // Index is copied from the source, not recomputed from the entry's position in the
            // list being built.
            dest.Index = source.Index;
            dest.Entry = source.Entry;
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

        // Only Index, Entry and ActiveDirectoryDomain are set. Any other property keeps the
        // default from the constructor.
        return dest;
    }

}
}
