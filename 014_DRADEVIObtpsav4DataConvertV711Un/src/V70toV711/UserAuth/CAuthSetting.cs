/*
 * Converts one V70 authentication setting into a V711 one field by field, writing into a
 * caller-supplied destination or into a new one. ConvertItem copies the common mode, the auth mode
 * with its server setting, the track mode and the public user setting, in that order. It calls
 * ConvertList once per Active Directory domain entry to build fresh V711 entries. Two values are
 * rewritten rather than copied: the auth type, and the track type, whose "UserSelect" case is
 * resolved by the IsNeedTrack argument. The server-side function limits are first copied as
 * Booleans and then partly reset from the V70 string fields, so that order matters.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V70toV711.UserAuth
{
    using DataObjectV70 = DRADEVIO.bt.psa.v4.DataObjectV70;
    using DataObjectV711 = DRADEVIO.bt.psa.v4.DataObjectV711;

/// <summary>
/// Converts user authentication, account tracking and public user settings from V70 to V711.
/// </summary>
public class CAuthSetting
{

    /// <summary>
    /// dest follows the same ByRef pattern: created when Nothing, otherwise filled in place. Every
    /// nested source object read below must be non-null.
    /// </summary>
    public static DataObjectV711.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV70.Device.UserAuth.CAuthSetting source, ref DataObjectV711.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
    {
        // Loop index for the domain list copy, used only by that loop.
        int i = 0;

        // When dest is given, its fields are overwritten in place and that same object is
        // returned. Every nested object on it (CommonMode, AuthMode, ServerSetting, FunctionLimit,
        // PublicUserSetting and its limit objects) is written into, and none of them is created
        // here.
        if (dest == null)
        {
            dest = new DataObjectV711.Device.UserAuth.CAuthSetting();
        }


                // The three common-mode values are copied unchanged.
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                // V711 receives a single auth type. "DeviceAndServer" (exact, case-sensitive match)
                // is replaced by the source's DefaultAuthType, and any other value is copied
                // unchanged.
                if (source.AuthMode.AuthType == "DeviceAndServer")
                {
                    // DefaultAuthType is taken as it stands, without any check on its value.
                    dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                }
                else
                {
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }

                // The remaining auth-mode values are copied as they are, with no rewriting.
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                    // The server connection fields (server type, domains, NDS tree and context,
                    // password option) are copied directly. Only the domain list below needs
                    // per-item conversion.
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                    // The domain list is rebuilt on every call, so entries already in dest are
                    // dropped rather than merged. The count and order follow the source.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                    // The bound is Count - 1, so an empty source list runs no iterations and
                    // leaves dest with a new empty list rather than Nothing. The source list
                    // itself must not be Nothing.
                    for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                    {
                        // ConvertList builds a new V711 object for each entry, so the destination
                        // list holds no references to source entries.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                    }
                    // These flags are copied first. Print, print-send, copy, scan and fax-send are
                    // then overwritten below.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        // From IsEnableBox onward, the flags have no string counterpart and keep
                        // the values copied here.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;

                    // v1.xxx => v2.xxx
                        // The string fields take precedence over the Booleans copied above. Only
                        // exactly "Off" disables a function, and any other value, including
                        // Nothing, enables it. For example, EnableCopy2 = "Off" yields
                        // IsEnableCopy = False even if IsEnableCopy was True.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                        {
                            // dest is named explicitly because this With block refers to source.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                        }
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                        }
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                        }
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                        }
                        // Fax-send follows the same rule. After these five checks, each of the
                        // five overwritten Booleans reflects only its string field.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                        }

                // The source value is copied first and rewritten only when it is "UserSelect". For
                // example, "UserSelect" with IsNeedTrack True becomes "OnWithUserAuthentication".
                dest.TrackMode.TrackType = source.TrackMode.TrackType;

                // The check reads the value just copied, so it tests the source's TrackType. The
                // match is exact and case-sensitive, and any other value, such as "None", passes
                // through unchanged.
                if (dest.TrackMode.TrackType == "UserSelect")
                {
                    if (IsNeedTrack)
                    {
                        dest.TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        // Without tracking, "UserSelect" becomes "None". Because of this, the V711
                        // track type never holds "UserSelect".
                        dest.TrackMode.TrackType = "None";
                    }
                }

                // The public user's identity fields are copied one to one. dest.PublicUserSetting
                // and its sub-objects must already exist, because they are written into and not
                // created.
                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                // The password and its overwrite flag are carried over unchanged.
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                // TargetTrackType is copied as it is and is not resolved the way
                // TrackMode.TrackType is above.
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                    // For total, black-and-white and colour printing, both the numeric limit and
                    // its on/off flag are copied. A limit value is therefore carried over even
                    // when its flag is off.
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
                    // Unlike the server function limits, the public user's EnablePrint,
                    // EnableScan, EnablePrintSend, EnableCopy and EnableFaxSend values are copied
                    // directly, without the "Off" mapping.
                    dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                    dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                    dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                    dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;
        // The returned object is the same one left in dest, so callers may use either.
        return dest;
    }

    /// <summary>
    /// Creates a new V711 domain entry holding Index, Entry and the domain name. source must not be
    /// Nothing.
    /// </summary>
    public static DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {
        // Temp always ends up as a fresh instance, because the default assignment is replaced on
        // the next line.
        DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo Temp = default(DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo);
        Temp = new DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
        Temp.Index = source.Index;
        Temp.Entry = source.Entry;
        Temp.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
        // The returned entry is a new object separate from source, so later changes to the source
        // entry do not reach it.
        return Temp;
    }

}
}
