/*
 * Converts the V711 user-authentication settings object into its V40 counterpart. ConvertItem
 * fills a destination supplied by the caller, or a new one when the reference passed in is null.
 * It walks the sections in order: common mode, authentication mode with its server settings and
 * function limits, tracking mode, then the public-user settings. Most values are copied directly,
 * but a few are rewritten: combined auth types collapse to a single type, the string-valued "2"
 * function limits replace the boolean flags, and a "UserSelect" track type is resolved by the
 * IsNeedTrack argument. ConvertList converts one Active Directory domain entry and is called once
 * per entry of the source list.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV40.UserAuth
{
/// <summary>
/// Stateless conversion helpers; both methods are static and no fields are shown.
/// </summary>
public class CAuthSetting
{

#region For DataConvert Pto P

    /// <summary>
    /// dest is passed by ref, so when it is null the new object created below also reaches the
    /// caller's variable, and the same instance is returned. On a supplied dest, every value listed
    /// here is overwritten; the domain list is replaced outright. Every nested section of source,
    /// and of dest, is read without a null check, so all of them must already exist. IsNeedTrack
    /// matters only when the source track type is "UserSelect".
    /// </summary>
    public static DataObjectV40.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV711.Device.UserAuth.CAuthSetting source, ref DataObjectV40.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
    {
        // Loop index for the Active Directory domain list further down.
        int i = 0;
        // New
        if (dest == null)
        {
            dest = new DataObjectV40.Device.UserAuth.CAuthSetting();
        }
            // CommonMode
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

            // AuthMode
                //Add for MB-1299
                if (source.AuthMode.AuthType == "DeviceAndServer")
                {
                    // For the combined "DeviceAndServer" type, the source's DefaultAuthType
                    // decides which single type the V40 setting keeps, and its string is copied as
                    // it stands.
                    dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                }
                else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                {
                    // "DeviceAndExtServer" always becomes "Device", whatever DefaultAuthType
                    // holds.
                    dest.AuthMode.AuthType = "Device";
                }
                else
                {
                    // Any other type string, null included, passes through unchanged.
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                // AuthMode - ServerSetting
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                    // A fresh list replaces whatever a reused destination held, so converted
                    // entries are never appended to old ones.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                    // With the bound Count - 1 and <=, an empty source list runs zero times and
                    // leaves the new list empty; entries keep their source order.
                    for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                    {
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                    }


                    // AuthMode - ServerSetting - FunctionLimit
                        // Print, Scan, PrintSend, Copy and FaxSend set here are overwritten by the
                        // "2" values below. Only Box, ScanToUsb and AddressManualInput keep these
                        // copies.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;

                        //Add for MB-1299
                            // Only the exact string "Off" disables a function. Any other value,
                            // such as "BlackOnly", an empty string or Nothing, enables it.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off") { dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false; } else { dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true; }
                            // The == comparison is ordinal and case-sensitive, so a lower-case
                            // "off" also counts as enabled.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off") { dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false; } else { dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true; }
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off") { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false; } else { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true; }
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off") { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false; } else { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true; }
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off") { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false; } else { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true; }

            // TrackMode
                dest.TrackMode.TrackType = source.TrackMode.TrackType;
                // Example: with "UserSelect" and IsNeedTrack true the result is
                // "OnWithUserAuthentication", and with false it is "None". Any other track type is
                // kept as copied.
                if (dest.TrackMode.TrackType == "UserSelect")
                {
                    if (IsNeedTrack)
                    {
                        dest.TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        dest.TrackMode.TrackType = "None";
                    }
                }

            //----------------------------------------------------------------
            // PublicUserSetting
                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                // The password and its overwrite flag are copied as they are, with no
                // transformation.
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                    // The IsPrint values copied for black-and-white and colour printing are
                    // replaced by the block that derives them from the "2" limits further down.
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                // Also overwritten further down, from the scan and fax "2" limits.
                dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                // PublicUserSetting - FunctionLimit
                    // As with the server limits, five of these flags are overwritten just below.
                    dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                    dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

                    //Add for MB-1299
                        if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "Off") { dest.PublicUserSetting.FunctionLimit.IsEnablePrint = false; } else { dest.PublicUserSetting.FunctionLimit.IsEnablePrint = true; }
                        if (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "Off") { dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = false; } else { dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = true; }
                        if (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "Off") { dest.PublicUserSetting.FunctionLimit.IsEnableCopy = false; } else { dest.PublicUserSetting.FunctionLimit.IsEnableCopy = true; }
                        if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off") { dest.PublicUserSetting.FunctionLimit.IsEnableScan = false; } else { dest.PublicUserSetting.FunctionLimit.IsEnableScan = true; }
                        if (source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off") { dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = false; } else { dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = true; }

                        // The print permissions come from Print2, PrintSend2 and Copy2 together,
                        // and "All" in any one of them outranks "BlackOnly" in another. Example:
                        // Print2 "BlackOnly" with Copy2 "All" gives true for both colour and
                        // black-and-white. Both become false only when none of the three holds
                        // "All" or "BlackOnly", for instance when all three are "Off" or null.
                        if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "All" || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "All" || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "All")
                        {
                            dest.PublicUserSetting.ColorPrint.IsPrint = true;
                            dest.PublicUserSetting.BwPrint.IsPrint = true;
                        }
                        else if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "BlackOnly" || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "BlackOnly" || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "BlackOnly")
                        {
                            dest.PublicUserSetting.ColorPrint.IsPrint = false;
                            dest.PublicUserSetting.BwPrint.IsPrint = true;
                        }
                        else
                        {
                            dest.PublicUserSetting.ColorPrint.IsPrint = false;
                            dest.PublicUserSetting.BwPrint.IsPrint = false;
                        }

                        // Colour sending is switched off only when both Scan2 and FaxSend2 are
                        // exactly "Off". Example: Scan2 "Off" with FaxSend2 "BlackOnly" still
                        // gives IsSend true. CTrack.ConvertTrackSetting uses a stricter rule and
                        // requires "All".
                        if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off" && source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                        {
                            dest.PublicUserSetting.ColorSend.IsSend = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.ColorSend.IsSend = true;
                        }



        // The same instance that dest now refers to.
        return dest;

    }

    /// <summary>
    /// Always builds a new V40 entry and copies Index, Entry and the domain name. A null source
    /// throws on the first read.
    /// </summary>
    public static DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {
        DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
        dest.Index = source.Index;
        dest.Entry = source.Entry;
        dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
        return dest;
    }

#endregion

}
}
