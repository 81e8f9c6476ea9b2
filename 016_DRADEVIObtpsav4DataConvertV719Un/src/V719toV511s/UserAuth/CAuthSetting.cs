// Written from the V79toV511s copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV511s.UserAuth
{
/// <summary>
/// Converts authentication, account-track and public-user settings from the V74 format into the
/// V511s format.
/// </summary>
public class CAuthSetting
{

    /// <summary>
    /// Fills dest or creates it when Nothing. IsNeedTrack only matters when the track type is
    /// "UserSelect". Every source sub-object read here must be non-null.
    /// </summary>
    public static DataObjectV511s.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV719.Device.UserAuth.CAuthSetting source, ref DataObjectV511s.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
    {
        // The only loop counter in this method, used solely to walk the Active Directory domain
        // list.
        int index = 0;

        // Because dest is passed by reference, a caller that passes a variable holding Nothing
        // gets the new object back in that variable. A dest that is passed in is filled in place
        // rather than replaced. Either way, CommonMode, AuthMode, TrackMode and PublicUserSetting
        // on dest are read without a null check, so they must already exist on it.
        if (dest == null)
        {
            dest = new DataObjectV511s.Device.UserAuth.CAuthSetting();
        }

            //   CommonMode
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                // These common-mode flags go across as they are, with no mapping between the
                // formats.
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

            //   AuthMode
                // "DeviceAndServer" becomes the source's DefaultAuthType and "DeviceAndExtServer"
                // becomes "Device"; any other value passes through unchanged.
                if (source.AuthMode.AuthType == "DeviceAndServer")
                {
                    // The result depends entirely on DefaultAuthType. If that is Nothing, AuthType
                    // becomes Nothing as well.
                    dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                }
                else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                {
                    // This is a fixed value. DefaultAuthType is not consulted for this mode.
                    dest.AuthMode.AuthType = "Device";
                }
                else
                {
                    // The C# string comparison is ordinal and case-sensitive. A differently cased
                    // "deviceandserver", or a Nothing AuthType, takes this branch and is copied
                    // unchanged.
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }

                // From here down to the domain list, the AuthMode and ServerSetting values are
                // copied one for one, with no conversion.
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    // The default domain is copied as a plain value. It is not checked against the
                    // domain list rebuilt below.
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                    // The domain list is rebuilt from scratch, so entries already in dest are
                    // dropped. Source order and each Index are kept.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();

                    // The bound is Count - 1, so an empty source list runs no iterations and
                    // leaves an empty new list. A Nothing source list fails when its Count is
                    // read.
                    for (index = 0; index <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; index += 1)
                    {
                        // ConvertList creates a fresh entry for each source item, so the dest list
                        // never shares entry objects with the source.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[index]));
                    }
                    // Five of these booleans are overwritten just below from the string settings,
                    // so this copy only decides Box, ScanToUsb, AddressManualInput, AuthDevice,
                    // MobilePrint, UsbRead and WebBrowser.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        // Both formats use the same member name here, so this value goes straight
                        // across.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;

                    // Only the exact string "Off" disables a function. Any other value, including
                    // "BlackOnly" or Nothing, enables it, because VB compares Nothing as an empty
                    // string.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                        {
                            // Each of the five string checks sets one boolean on its own. No check
                            // depends on another, so their order does not matter.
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

                        // The scan setting follows the same rule as the print settings, and the
                        // fax check below does too. These strings only decide the booleans here;
                        // they are not carried over as strings.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                        }

                        if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                        }


            //   TrackMode
                // Copied first so that only "UserSelect" needs rewriting; every other track type
                // passes through unchanged.
                dest.TrackMode.TrackType = source.TrackMode.TrackType;

                // With IsNeedTrack True the result is "OnWithUserAuthentication", otherwise
                // "None".
                if (dest.TrackMode.TrackType == "UserSelect")
                {
                    // This is the only place IsNeedTrack is read. For any track type other than
                    // "UserSelect", it has no effect.
                    if (IsNeedTrack)
                    {
                        dest.TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        // With IsNeedTrack False, tracking is dropped rather than kept as a user
                        // choice.
                        dest.TrackMode.TrackType = "None";
                    }
                }


            //   PublicUserSetting
                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                // The public user's identity and track fields are copied field by field.
                // TargetTrackType is not rewritten by the TrackMode rule above.
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                // OverWritePassword and Password are copied as an independent pair. Neither value
                // is derived from the other.
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                // The public user's password is copied as stored.
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                    // Limit and IsLimitOn values are never overwritten later in this method, so
                    // these copies are final.
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    // IsPrint values copied here and at ColorPrint are overwritten below from the
                    // string settings.
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    // Also overwritten below.
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                    // Of these booleans, Box, AddressManualInput, ScanToUsb, AuthDevice,
                    // MobilePrint, UsbRead and WebBrowser keep the copied source value. Print,
                    // Scan, PrintSend, Copy and FaxSend are replaced by the string checks that
                    // follow.
                    dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                    dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                    dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                    dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;

                // The same "Off"-only rule as the server function limits, applied to the public
                // user.

                    if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "Off")
                    {
                        // This uses the same rule as the server block, so a Nothing EnablePrint2
                        // gives True here.
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = false;
                    }
                    else
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = true;
                    }

                    if (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "Off")
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = false;
                    }
                    else
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = true;
                    }

                    if (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "Off")
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = false;
                    }
                    else
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = true;
                    }

                    // Scan2 and FaxSend2 decide the scan and fax booleans here. They are read
                    // again further down for ColorSend.
                    if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off")
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = false;
                    }
                    else
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = true;
                    }

                    if (source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = false;
                    }
                    else
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = true;
                    }

                    // Colour and black-and-white printing are derived from the print, print-send
                    // and copy strings. "All" in any one of them wins over "BlackOnly" in another.
                    // For example, Print2 "BlackOnly" with Copy2 "All" enables both, while Print2
                    // "BlackOnly" with the rest "Off" enables black-and-white only.
                    if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "All" || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "All" || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "All")
                    {
                        // The three strings are checked for "All" before any check for
                        // "BlackOnly", so one "All" enables colour even when the other two are
                        // "BlackOnly".
                        dest.PublicUserSetting.ColorPrint.IsPrint = true;
                        dest.PublicUserSetting.BwPrint.IsPrint = true;
                    }
                    else if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "BlackOnly" || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "BlackOnly" || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "BlackOnly")
                    {
                        dest.PublicUserSetting.ColorPrint.IsPrint = false;
                        // In this branch, none of the three strings is "All" and at least one is
                        // exactly "BlackOnly".
                        dest.PublicUserSetting.BwPrint.IsPrint = true;
                    }
                    else
                    {
                        // This branch is reached when all three strings are "Off", Nothing, or any
                        // value other than "All" and "BlackOnly". So a public user whose three
                        // strings are all Nothing gets IsEnablePrint True above but both IsPrint
                        // values False here.
                        dest.PublicUserSetting.ColorPrint.IsPrint = false;
                        dest.PublicUserSetting.BwPrint.IsPrint = false;
                    }

                    // Colour sending is turned off only when both scan and fax send are "Off".
                    // Scan2 "Off" with FaxSend2 "BlackOnly" still gives True.
                    if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off" && source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                    {
                        // Both strings must be exactly "Off". If both are Nothing, the comparison
                        // fails and IsSend becomes True.
                        dest.PublicUserSetting.ColorSend.IsSend = false;
                    }
                    else
                    {
                        dest.PublicUserSetting.ColorSend.IsSend = true;
                    }


        // This returns the same object now held in the ref parameter, so a caller may use either
        // one.
        return dest;
    }


    /// <summary>
    /// Converts one domain entry, carrying over Index, Entry and the domain name unchanged.
    /// </summary>
    public static DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {
        // Each call builds a new entry, and source must not be Nothing. Index is copied rather
        // than renumbered, so numbering stays as in the source even if the source indexes have
        // gaps.
        return new DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() { Index = source.Index, Entry = source.Entry, ActiveDirectoryDomain = source.ActiveDirectoryDomain };
    }
}
}
