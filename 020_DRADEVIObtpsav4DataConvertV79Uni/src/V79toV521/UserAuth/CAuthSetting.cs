
/*
 * Converts device authentication settings from the V79 data objects into the V521 ones.
 * ConvertItem walks the source section by section (common mode, authentication mode with its
 * server settings, track mode and public account), mostly copying values field for field into dest
 * objects that already exist. For each Active Directory domain it calls ConvertList to build a new
 * entry. Two places change values rather than copy them: an AuthType of "DeviceAndExtServer"
 * becomes "Device", and five server function-limit flags are derived from their string
 * counterparts. No state is kept between calls.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV521.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common;

/// <summary>
/// Has no fields and both methods are static, so one call's result never affects another call.
/// </summary>
public class CAuthSetting
{

#region  Convert DataObject 

    /// <summary>
    /// Updates dest in place and returns it, creating it through the ByRef argument when it is
    /// Nothing. Source, all of its nested setting objects and the AD domain list must be
    /// non-Nothing. dest's nested objects (CommonMode, AuthMode, ServerSetting, FunctionLimit,
    /// TrackMode, PublicUserSetting and its limit groups) must also exist.
    /// </summary>
    public static DataObjectV521.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV79.Device.UserAuth.CAuthSetting source, ref DataObjectV521.Device.UserAuth.CAuthSetting dest)
    {

        // i is the single loop counter and serves only the domain-list loop below.
        int i = 0;

        if (dest == null) { dest = new DataObjectV521.Device.UserAuth.CAuthSetting(); }

            // Authentication Setting for V74 only
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                // Only LimitAction and these two flags are written. The CommonMode object in dest
                // is reused, not replaced, so any other fields it may have keep their earlier
                // values.
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

            // Authentication & Volume Setting
                //AuthType value DeviceAndExtServer convert to Device
                if (source.AuthMode.AuthType == "DeviceAndServer")
                {
                    // The comparison is exact and case-sensitive, and "DeviceAndServer" passes
                    // through unchanged.
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }
                else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                {
                    // Example: a source AuthType of "DeviceAndExtServer" is stored as "Device".
                    // The same word in a different letter case would not match here and would
                    // reach the last branch, which copies it unchanged.
                    dest.AuthMode.AuthType = "Device";
                }
                else
                {
                    // Any other value, Nothing included, is copied as it stands.
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }

                // These four flags are copied after the AuthType decision and do not depend on it.
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                // Server Setting
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    // The domain, NTLM and NDS values are copied verbatim, with no check against
                    // the ServerType set just above.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;

                    // Sprint 2685 - v212
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;

                    // ActiveDirectory Information
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                    // The domain list is rebuilt from scratch, so entries already in dest are
                    // dropped. Order and count follow the source, and each entry is converted into
                    // a new object.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                    // The bound is Count - 1 inclusive, so an empty source list runs no iterations
                    // and leaves the new dest list empty. Example: three source entries give three
                    // dest entries in the same order.
                    for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i += 1)
                    {
                        // ConvertList returns a new object on each call, so the dest list and the
                        // source list never share entries.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                    }

                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;

                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        // Box, USB, manual address input, auth device, mobile print, USB read and
                        // web browser have no string field in the block below. The values copied
                        // for them here are therefore final.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;

                        // This block runs after the direct copies above, so for print, print-send,
                        // copy, scan and fax-send the V74 string fields decide the final flag.
                        // Only the exact value "Off" gives False. "On", "BlackOnly", any other
                        // text or Nothing give True.
                            if ("Off" == source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                // Example: EnablePrint2 = "BlackOnly" gives IsEnablePrint = True.
                                // The black-only distinction itself is not written into the server
                                // limits by this method.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }

                            if ("Off" == source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                // A Nothing EnablePrintSend2 also lands here, because comparing
                                // "Off" with Nothing is simply false.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                            }

                            if ("Off" == source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                // Copy follows the same rule, so a copy limit that is not exactly
                                // "Off" always enables copying in the V521 server settings.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                            }
                            if ("Off" == source.AuthMode.ServerSetting.FunctionLimit.EnableScan2)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                // Scan and fax-send get the same Off/not-Off treatment as the
                                // print functions.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }
                            if ("Off" == source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }





            // Track Control
                dest.TrackMode.TrackType = source.TrackMode.TrackType;

            // Public Account
                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                // The public account's identity fields are copied one to one. Dest keeps its own
                // PublicUserSetting object, and only its fields are overwritten.
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                // The password is copied as stored, with no conversion. OverWritePassword travels
                // alongside it, so the two stay paired in the V521 data.
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                // Track type, ID, name and icon are copied without being checked against the
                // TrackMode.TrackType set above.
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                    // Limits and their on/off flags are copied verbatim, with no range check or
                    // clamping, so any Limit value reaches dest unchanged.
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    // For black-and-white and colour print, IsPrint, IsLimitOn and Limit all
                    // travel together. The order of assignment does not matter, because none of
                    // them reads another.
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    // For colour sending, only IsSend is carried over.
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                    // The public account's function limits are copied as they stand. Unlike the
                    // server limits above, no "Off" test is applied, so these fields take their
                    // source values directly.
                    dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                    dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;

                    // These remaining flags complete the set of public-account function limits
                    // that this method writes.
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                    dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                    dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;



        // Returns the same object the ref argument now holds, so the caller may use either one.
        return dest;
    }

    /// <summary>
    /// Builds a new V521 domain entry. Index, Entry and domain name are copied as-is, without
    /// renumbering or duplicate checks.
    /// </summary>
    public static DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {
        // A new object is made for each entry, so changes to the converted list cannot reach the
        // source entries.
        DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();

        dest.Index = source.Index;
        dest.Entry = source.Entry;
        // The domain name is copied without trimming or case change, so two entries that differ
        // only in letter case stay distinct.
        dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

        return dest;
    }
#endregion

}
}
