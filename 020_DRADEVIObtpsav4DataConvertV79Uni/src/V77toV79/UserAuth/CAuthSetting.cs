/*
 * Converts one V77 user-authentication setting into its V79 form by copying values field by field
 * through the nested common-mode, auth-mode, server, track and public-user objects. ConvertItem
 * fills a V79 object that the caller passes by reference, or creates one when it is null, and
 * returns that same object. Most values pass through as they are, but a few are rewritten on the
 * way: the auth type, five server function switches read from strings, and the track type. The
 * Active Directory domain list is rebuilt by calling ConvertList once for each source entry. Both
 * methods are static and keep no state between calls.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V77toV79.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V77toV79.Address;

/// <summary>
/// Holds only static conversion methods. Its name matches the V77 and V79 setting types, so those
/// are always written with their DataObjectV77 or DataObjectV79 prefix.
/// </summary>
public class CAuthSetting
{

#region Convert
    /// <summary>
    /// source and all its nested setting objects must not be Nothing. dest's nested objects must
    /// already exist, since none are created here. IsNeedTrack matters only when the track type is
    /// "UserSelect".
    /// </summary>
    public static DataObjectV79.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV77.Device.UserAuth.CAuthSetting source, ref DataObjectV79.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
    {
        // Loop index for the domain list copy below, declared at the top of the method.
        int I = 0;
        // Because dest is passed by ref, an object created here is seen by the caller through the
        // argument as well as through the return value.
        if (dest == null) { dest = new DataObjectV79.Device.UserAuth.CAuthSetting(); }
                // Common-mode values are copied straight across with no mapping.
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                // A "DeviceAndServer" source is stored as its DefaultAuthType instead, and every
                // other type is copied verbatim. The match is on the exact string.
                if (source.AuthMode.AuthType == "DeviceAndServer")
                {
                    // DefaultAuthType is stored exactly as read, with no check of its value.
                    dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                }
                else
                {
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }
                // The remaining auth-mode flags and the assigned user are copied without change.
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                    // Server type and the domain, tree and context strings are copied as stored,
                    // whatever the server type is.
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                    // A new list always replaces dest's. Domain entries are copied one by one in
                    // source order, so the source list must not be Nothing.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                    // The bound is Count - 1 with <=, so a list of 3 runs I = 0, 1, 2, and an
                    // empty list runs no times and leaves dest with an empty list.
                    for (I = 0; I <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; I++)
                    {
                        // ConvertList builds a new entry each time, so dest's list does not hold
                        // the same entry objects as source's.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[I]));
                    }
                        // Of these fourteen copies, Print, Scan, PrintSend, Copy and FaxSend are
                        // replaced by the string checks below. The other nine keep the source
                        // boolean.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;
                    // V4.4.7.0 (2020/01/09)->(2020/02/14)
                        // These five booleans overwrite the ones set just above, so this block
                        // must stay after them. Only the string "Off" gives False; any other
                        // value, including Nothing, gives True. Example: EnableScan2 = "On" with
                        // IsEnableScan = False still ends as True.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;

                        }
                        // The == test is an ordinal, case-sensitive match, so "off" or " Off" does
                        // not equal "Off" and the flag becomes True.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                        }
                        // Copy follows the same rule: only the exact text "Off" turns it off.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                        }
                        // Scan is set from EnableScan2 alone, so the IsEnableScan value copied
                        // earlier has no effect on the result.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                        }
                        // Fax send is the last of the five switches taken from the string form.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                        }
                    // V4.4.7.0 (2020/01/09)<-(2020/02/14)
                dest.TrackMode.TrackType = source.TrackMode.TrackType;
                // Track type "UserSelect" is resolved here: with IsNeedTrack it becomes
                // "OnWithUserAuthentication", and otherwise "None". Every other type passes
                // through unchanged.
                if (dest.TrackMode.TrackType == "UserSelect")
                {
                    // IsNeedTrack is read only on this path, which is reached when the copied
                    // track type is "UserSelect".
                    if (IsNeedTrack)
                    {
                        // With tracking needed, a user-select track type becomes tracking tied to
                        // user authentication.
                        dest.TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        // Without tracking needed, the user-select choice is turned off.
                        dest.TrackMode.TrackType = "None";
                    }
                }
                // Public-user identity, credential and track values are copied as they are, with
                // no change.
                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                // OverWritePassword and Password are both carried over, so whatever pairing the
                // source had stays the same in dest.
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                    // Print limits and their on/off switches are copied as stored, with no range
                    // check.
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    // For TotalPrint only Limit and IsLimitOn are copied. BwPrint and ColorPrint
                    // each also carry IsPrint.
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                // ColorSend has only its IsSend flag copied.
                dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                    // Unlike the server-setting switches above, the public user's Enable values
                    // are copied directly, with no "Off" string check.
                    dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                    dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;
                    // The remaining public-user function switches are copied one to one.
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                    dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                    dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;
        // This is the same object the caller now holds through the ref argument.
        return dest;
    }
    /// <summary>
    /// Builds a fresh V79 domain entry from one V77 entry, keeping Index, Entry and the domain
    /// name. source must not be Nothing.
    /// </summary>
    public static DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV77.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {
        // The default value is replaced at once on the next line, before any field is set.
        DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo toValue = default(DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo);

            toValue = new DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            // Index is copied from the source and not renumbered, so it stays as the source stored
            // it even though entries are added in list order.
            toValue.Index = source.Index;
            toValue.Entry = source.Entry;
            toValue.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

        // Returns a new object, so later changes to it do not touch the source entry.
        return toValue;
    }
#endregion

}
}
